<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.MenuItemFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemOpenFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemPrintPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemAlignLeft = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemCenter = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemAlignRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemEditSelectedLabel = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFormat = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemAutoFontSizeParent = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemAutoFontSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemAutoFontSizeAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFontUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFontDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemAutoFontPlainParent = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemAutoFontPlain = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemAutoFontPlainAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemHelpParent = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.ToolButtonNew = New System.Windows.Forms.ToolStripButton()
        Me.ToolButtonOpenFile = New System.Windows.Forms.ToolStripButton()
        Me.ToolButtonSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolButtonPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolButtonPrintPreview = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolButtonCut = New System.Windows.Forms.ToolStripButton()
        Me.ToolButtonCopy = New System.Windows.Forms.ToolStripButton()
        Me.ToolButtonPaste = New System.Windows.Forms.ToolStripButton()
        Me.ToolButtonAlignLeft = New System.Windows.Forms.ToolStripButton()
        Me.ToolButtonAlignCenter = New System.Windows.Forms.ToolStripButton()
        Me.ToolButtonAlignRight = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolButtonFont = New System.Windows.Forms.ToolStripButton()
        Me.ToolButtonAutoFontSizeAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolButtonFontUp = New System.Windows.Forms.ToolStripButton()
        Me.ToolButtonFontDown = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolButtonFontPlain = New System.Windows.Forms.ToolStripButton()
        Me.FontDialog = New System.Windows.Forms.FontDialog()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.LoadNameListBoxA = New System.Windows.Forms.ListBox()
        Me.LoadNameListBoxB = New System.Windows.Forms.ListBox()
        Me.LoadNameListBoxC = New System.Windows.Forms.ListBox()
        Me.txtLoadNameA = New System.Windows.Forms.TextBox()
        Me.txtLoadNameB = New System.Windows.Forms.TextBox()
        Me.txtLoadNameC = New System.Windows.Forms.TextBox()
        Me.lblNameA = New System.Windows.Forms.Label()
        Me.lblNameB = New System.Windows.Forms.Label()
        Me.lblNameC = New System.Windows.Forms.Label()
        Me.btnInputLoadNameA = New System.Windows.Forms.Button()
        Me.btnInputLoadNameB = New System.Windows.Forms.Button()
        Me.btnInputLoadNameC = New System.Windows.Forms.Button()
        Me.btnRemoveLoadNameA = New System.Windows.Forms.Button()
        Me.btnRemoveLoadNameB = New System.Windows.Forms.Button()
        Me.btnRemoveLoadNameC = New System.Windows.Forms.Button()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.LabelEditPanel = New System.Windows.Forms.Panel()
        Me.lblCir = New System.Windows.Forms.Label()
        Me.circuitNumBox = New System.Windows.Forms.ComboBox()
        Me.btnSetCircuitNum = New System.Windows.Forms.Button()
        Me.lbl2nd = New System.Windows.Forms.Label()
        Me.txt2nd = New System.Windows.Forms.TextBox()
        Me.btnSet2nd = New System.Windows.Forms.Button()
        Me.PrintDocument = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog = New System.Windows.Forms.PrintPreviewDialog()
        Me.btnCreateNew = New System.Windows.Forms.Button()
        Me.lblPaper = New System.Windows.Forms.Label()
        Me.rdoA3 = New System.Windows.Forms.RadioButton()
        Me.pnlPaper = New System.Windows.Forms.Panel()
        Me.rdoA4 = New System.Windows.Forms.RadioButton()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.statusLblFontName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusLblFontSize = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusLblFontColor = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusLblTextAlign = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusLblFontBold = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusLblFontItalic = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusLblFontStrikeout = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statusLblFontUnderline = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnSet2ndAll = New System.Windows.Forms.Button()
        Me.btnSet2ndPart = New System.Windows.Forms.Button()
        Me.lbl2ndStart = New System.Windows.Forms.Label()
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.pnlPaper.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemFile, Me.MenuItemEdit, Me.MenuItemFormat, Me.MenuItemHelpParent})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(790, 24)
        Me.MenuStrip.TabIndex = 0
        Me.MenuStrip.Text = "MenuStrip"
        '
        'MenuItemFile
        '
        Me.MenuItemFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemNew, Me.MenuItemOpenFile, Me.MenuItemSave, Me.MenuItemSaveAs, Me.ToolStripSeparator1, Me.MenuItemPrint, Me.MenuItemPrintPreview, Me.ToolStripSeparator2, Me.MenuItemExit})
        Me.MenuItemFile.Name = "MenuItemFile"
        Me.MenuItemFile.ShortcutKeyDisplayString = ""
        Me.MenuItemFile.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.MenuItemFile.Size = New System.Drawing.Size(66, 20)
        Me.MenuItemFile.Text = "ファイル(&F)"
        '
        'MenuItemNew
        '
        Me.MenuItemNew.Name = "MenuItemNew"
        Me.MenuItemNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.MenuItemNew.Size = New System.Drawing.Size(238, 22)
        Me.MenuItemNew.Text = "新規作成(&N)"
        '
        'MenuItemOpenFile
        '
        Me.MenuItemOpenFile.Name = "MenuItemOpenFile"
        Me.MenuItemOpenFile.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.MenuItemOpenFile.Size = New System.Drawing.Size(238, 22)
        Me.MenuItemOpenFile.Text = "ファイルを開く(&O)"
        '
        'MenuItemSave
        '
        Me.MenuItemSave.Name = "MenuItemSave"
        Me.MenuItemSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.MenuItemSave.Size = New System.Drawing.Size(238, 22)
        Me.MenuItemSave.Text = "上書き保存(&S)"
        '
        'MenuItemSaveAs
        '
        Me.MenuItemSaveAs.Name = "MenuItemSaveAs"
        Me.MenuItemSaveAs.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.MenuItemSaveAs.Size = New System.Drawing.Size(238, 22)
        Me.MenuItemSaveAs.Text = "名前をつけて保存(&A)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(235, 6)
        '
        'MenuItemPrint
        '
        Me.MenuItemPrint.Name = "MenuItemPrint"
        Me.MenuItemPrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.MenuItemPrint.Size = New System.Drawing.Size(238, 22)
        Me.MenuItemPrint.Text = "印刷(&P)"
        '
        'MenuItemPrintPreview
        '
        Me.MenuItemPrintPreview.Name = "MenuItemPrintPreview"
        Me.MenuItemPrintPreview.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.MenuItemPrintPreview.Size = New System.Drawing.Size(238, 22)
        Me.MenuItemPrintPreview.Text = "印刷プレビュー(&V)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(235, 6)
        '
        'MenuItemExit
        '
        Me.MenuItemExit.Name = "MenuItemExit"
        Me.MenuItemExit.Size = New System.Drawing.Size(238, 22)
        Me.MenuItemExit.Text = "終了(&X)"
        '
        'MenuItemEdit
        '
        Me.MenuItemEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemCut, Me.MenuItemCopy, Me.MenuItemPaste, Me.MenuItemDelete, Me.ToolStripSeparator3, Me.MenuItemAlignLeft, Me.MenuItemCenter, Me.MenuItemAlignRight, Me.MenuItemEditSelectedLabel})
        Me.MenuItemEdit.Name = "MenuItemEdit"
        Me.MenuItemEdit.Size = New System.Drawing.Size(56, 20)
        Me.MenuItemEdit.Text = "編集(&E)"
        '
        'MenuItemCut
        '
        Me.MenuItemCut.Name = "MenuItemCut"
        Me.MenuItemCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.MenuItemCut.Size = New System.Drawing.Size(168, 22)
        Me.MenuItemCut.Text = "切り取り(&T)"
        '
        'MenuItemCopy
        '
        Me.MenuItemCopy.Name = "MenuItemCopy"
        Me.MenuItemCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.MenuItemCopy.Size = New System.Drawing.Size(168, 22)
        Me.MenuItemCopy.Text = "コピー(&C)"
        '
        'MenuItemPaste
        '
        Me.MenuItemPaste.Name = "MenuItemPaste"
        Me.MenuItemPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.MenuItemPaste.Size = New System.Drawing.Size(168, 22)
        Me.MenuItemPaste.Text = "貼り付け(&P)"
        '
        'MenuItemDelete
        '
        Me.MenuItemDelete.Name = "MenuItemDelete"
        Me.MenuItemDelete.Size = New System.Drawing.Size(168, 22)
        Me.MenuItemDelete.Text = "削除(&D)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(165, 6)
        '
        'MenuItemAlignLeft
        '
        Me.MenuItemAlignLeft.Name = "MenuItemAlignLeft"
        Me.MenuItemAlignLeft.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.MenuItemAlignLeft.Size = New System.Drawing.Size(168, 22)
        Me.MenuItemAlignLeft.Text = "左寄せ(&L)"
        '
        'MenuItemCenter
        '
        Me.MenuItemCenter.Name = "MenuItemCenter"
        Me.MenuItemCenter.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.MenuItemCenter.Size = New System.Drawing.Size(168, 22)
        Me.MenuItemCenter.Text = "中央寄せ(&E)"
        '
        'MenuItemAlignRight
        '
        Me.MenuItemAlignRight.Name = "MenuItemAlignRight"
        Me.MenuItemAlignRight.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.MenuItemAlignRight.Size = New System.Drawing.Size(168, 22)
        Me.MenuItemAlignRight.Text = "右寄せ(&R)"
        '
        'MenuItemEditSelectedLabel
        '
        Me.MenuItemEditSelectedLabel.Name = "MenuItemEditSelectedLabel"
        Me.MenuItemEditSelectedLabel.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.MenuItemEditSelectedLabel.Size = New System.Drawing.Size(168, 22)
        Me.MenuItemEditSelectedLabel.Text = "編集"
        Me.MenuItemEditSelectedLabel.Visible = False
        '
        'MenuItemFormat
        '
        Me.MenuItemFormat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemFont, Me.MenuItemAutoFontSizeParent, Me.MenuItemFontUp, Me.MenuItemFontDown, Me.MenuItemAutoFontPlainParent})
        Me.MenuItemFormat.Name = "MenuItemFormat"
        Me.MenuItemFormat.Size = New System.Drawing.Size(57, 20)
        Me.MenuItemFormat.Text = "書式(&O)"
        '
        'MenuItemFont
        '
        Me.MenuItemFont.Name = "MenuItemFont"
        Me.MenuItemFont.Size = New System.Drawing.Size(206, 22)
        Me.MenuItemFont.Text = "フォント(&F)"
        '
        'MenuItemAutoFontSizeParent
        '
        Me.MenuItemAutoFontSizeParent.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemAutoFontSize, Me.MenuItemAutoFontSizeAll})
        Me.MenuItemAutoFontSizeParent.Name = "MenuItemAutoFontSizeParent"
        Me.MenuItemAutoFontSizeParent.Size = New System.Drawing.Size(206, 22)
        Me.MenuItemAutoFontSizeParent.Text = "フォントサイズの自動調整(&A)"
        '
        'MenuItemAutoFontSize
        '
        Me.MenuItemAutoFontSize.Name = "MenuItemAutoFontSize"
        Me.MenuItemAutoFontSize.Size = New System.Drawing.Size(188, 22)
        Me.MenuItemAutoFontSize.Text = "選択セルの自動調整(&C)"
        '
        'MenuItemAutoFontSizeAll
        '
        Me.MenuItemAutoFontSizeAll.Name = "MenuItemAutoFontSizeAll"
        Me.MenuItemAutoFontSizeAll.Size = New System.Drawing.Size(188, 22)
        Me.MenuItemAutoFontSizeAll.Text = "一括自動調整(&A)"
        '
        'MenuItemFontUp
        '
        Me.MenuItemFontUp.Name = "MenuItemFontUp"
        Me.MenuItemFontUp.Size = New System.Drawing.Size(206, 22)
        Me.MenuItemFontUp.Text = "フォントサイズの拡大(&E)"
        '
        'MenuItemFontDown
        '
        Me.MenuItemFontDown.Name = "MenuItemFontDown"
        Me.MenuItemFontDown.Size = New System.Drawing.Size(206, 22)
        Me.MenuItemFontDown.Text = "フォントサイズの縮小(&R)"
        '
        'MenuItemAutoFontPlainParent
        '
        Me.MenuItemAutoFontPlainParent.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemAutoFontPlain, Me.MenuItemAutoFontPlainAll})
        Me.MenuItemAutoFontPlainParent.Name = "MenuItemAutoFontPlainParent"
        Me.MenuItemAutoFontPlainParent.Size = New System.Drawing.Size(206, 22)
        Me.MenuItemAutoFontPlainParent.Text = "フォントのリセット(&C)"
        '
        'MenuItemAutoFontPlain
        '
        Me.MenuItemAutoFontPlain.Name = "MenuItemAutoFontPlain"
        Me.MenuItemAutoFontPlain.Size = New System.Drawing.Size(172, 22)
        Me.MenuItemAutoFontPlain.Text = "選択セルのリセット(&C)"
        '
        'MenuItemAutoFontPlainAll
        '
        Me.MenuItemAutoFontPlainAll.Name = "MenuItemAutoFontPlainAll"
        Me.MenuItemAutoFontPlainAll.Size = New System.Drawing.Size(172, 22)
        Me.MenuItemAutoFontPlainAll.Text = "一括リセット(&A)"
        '
        'MenuItemHelpParent
        '
        Me.MenuItemHelpParent.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemHelp})
        Me.MenuItemHelpParent.Name = "MenuItemHelpParent"
        Me.MenuItemHelpParent.Size = New System.Drawing.Size(62, 20)
        Me.MenuItemHelpParent.Text = "ヘルプ(&H)"
        '
        'MenuItemHelp
        '
        Me.MenuItemHelp.Name = "MenuItemHelp"
        Me.MenuItemHelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.MenuItemHelp.Size = New System.Drawing.Size(133, 22)
        Me.MenuItemHelp.Text = "ヘルプ(&H)"
        '
        'ToolStrip
        '
        Me.ToolStrip.AutoSize = False
        Me.ToolStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolButtonNew, Me.ToolButtonOpenFile, Me.ToolButtonSave, Me.ToolStripSeparator5, Me.ToolButtonPrint, Me.ToolButtonPrintPreview, Me.toolStripSeparator, Me.ToolButtonCut, Me.ToolButtonCopy, Me.ToolButtonPaste, Me.ToolButtonAlignLeft, Me.ToolButtonAlignCenter, Me.ToolButtonAlignRight, Me.toolStripSeparator4, Me.ToolButtonFont, Me.ToolButtonAutoFontSizeAll, Me.ToolButtonFontUp, Me.ToolButtonFontDown, Me.ToolStripSeparator6, Me.ToolButtonFontPlain})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(790, 36)
        Me.ToolStrip.TabIndex = 1
        Me.ToolStrip.Text = "ToolStrip"
        '
        'ToolButtonNew
        '
        Me.ToolButtonNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonNew.Image = CType(resources.GetObject("ToolButtonNew.Image"), System.Drawing.Image)
        Me.ToolButtonNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonNew.Name = "ToolButtonNew"
        Me.ToolButtonNew.Size = New System.Drawing.Size(28, 33)
        Me.ToolButtonNew.Text = "新規作成"
        '
        'ToolButtonOpenFile
        '
        Me.ToolButtonOpenFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonOpenFile.Image = CType(resources.GetObject("ToolButtonOpenFile.Image"), System.Drawing.Image)
        Me.ToolButtonOpenFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonOpenFile.Name = "ToolButtonOpenFile"
        Me.ToolButtonOpenFile.Size = New System.Drawing.Size(28, 33)
        Me.ToolButtonOpenFile.Text = "開く"
        '
        'ToolButtonSave
        '
        Me.ToolButtonSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonSave.Image = CType(resources.GetObject("ToolButtonSave.Image"), System.Drawing.Image)
        Me.ToolButtonSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonSave.Name = "ToolButtonSave"
        Me.ToolButtonSave.Size = New System.Drawing.Size(28, 33)
        Me.ToolButtonSave.Text = "上書き保存"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 36)
        '
        'ToolButtonPrint
        '
        Me.ToolButtonPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonPrint.Image = CType(resources.GetObject("ToolButtonPrint.Image"), System.Drawing.Image)
        Me.ToolButtonPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonPrint.Name = "ToolButtonPrint"
        Me.ToolButtonPrint.Size = New System.Drawing.Size(28, 33)
        Me.ToolButtonPrint.Text = "印刷"
        '
        'ToolButtonPrintPreview
        '
        Me.ToolButtonPrintPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonPrintPreview.Image = CType(resources.GetObject("ToolButtonPrintPreview.Image"), System.Drawing.Image)
        Me.ToolButtonPrintPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonPrintPreview.Name = "ToolButtonPrintPreview"
        Me.ToolButtonPrintPreview.Size = New System.Drawing.Size(28, 33)
        Me.ToolButtonPrintPreview.Text = "印刷プレビュー"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 36)
        '
        'ToolButtonCut
        '
        Me.ToolButtonCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonCut.Image = CType(resources.GetObject("ToolButtonCut.Image"), System.Drawing.Image)
        Me.ToolButtonCut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonCut.Name = "ToolButtonCut"
        Me.ToolButtonCut.Size = New System.Drawing.Size(28, 33)
        Me.ToolButtonCut.Text = "切り取り"
        '
        'ToolButtonCopy
        '
        Me.ToolButtonCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonCopy.Image = CType(resources.GetObject("ToolButtonCopy.Image"), System.Drawing.Image)
        Me.ToolButtonCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonCopy.Name = "ToolButtonCopy"
        Me.ToolButtonCopy.Size = New System.Drawing.Size(28, 33)
        Me.ToolButtonCopy.Text = "コピー"
        '
        'ToolButtonPaste
        '
        Me.ToolButtonPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonPaste.Image = CType(resources.GetObject("ToolButtonPaste.Image"), System.Drawing.Image)
        Me.ToolButtonPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonPaste.Name = "ToolButtonPaste"
        Me.ToolButtonPaste.Size = New System.Drawing.Size(28, 33)
        Me.ToolButtonPaste.Text = "貼り付け"
        '
        'ToolButtonAlignLeft
        '
        Me.ToolButtonAlignLeft.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonAlignLeft.Image = CType(resources.GetObject("ToolButtonAlignLeft.Image"), System.Drawing.Image)
        Me.ToolButtonAlignLeft.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonAlignLeft.Name = "ToolButtonAlignLeft"
        Me.ToolButtonAlignLeft.Size = New System.Drawing.Size(28, 33)
        Me.ToolButtonAlignLeft.Text = "左寄せ"
        '
        'ToolButtonAlignCenter
        '
        Me.ToolButtonAlignCenter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonAlignCenter.Image = CType(resources.GetObject("ToolButtonAlignCenter.Image"), System.Drawing.Image)
        Me.ToolButtonAlignCenter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonAlignCenter.Name = "ToolButtonAlignCenter"
        Me.ToolButtonAlignCenter.Size = New System.Drawing.Size(28, 33)
        Me.ToolButtonAlignCenter.Text = "中央寄せ"
        '
        'ToolButtonAlignRight
        '
        Me.ToolButtonAlignRight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonAlignRight.Image = CType(resources.GetObject("ToolButtonAlignRight.Image"), System.Drawing.Image)
        Me.ToolButtonAlignRight.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonAlignRight.Name = "ToolButtonAlignRight"
        Me.ToolButtonAlignRight.Size = New System.Drawing.Size(28, 33)
        Me.ToolButtonAlignRight.Text = "右寄せ"
        '
        'toolStripSeparator4
        '
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        Me.toolStripSeparator4.Size = New System.Drawing.Size(6, 36)
        '
        'ToolButtonFont
        '
        Me.ToolButtonFont.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonFont.Image = CType(resources.GetObject("ToolButtonFont.Image"), System.Drawing.Image)
        Me.ToolButtonFont.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonFont.Name = "ToolButtonFont"
        Me.ToolButtonFont.Size = New System.Drawing.Size(28, 33)
        Me.ToolButtonFont.Text = "フォント"
        '
        'ToolButtonAutoFontSizeAll
        '
        Me.ToolButtonAutoFontSizeAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonAutoFontSizeAll.Image = CType(resources.GetObject("ToolButtonAutoFontSizeAll.Image"), System.Drawing.Image)
        Me.ToolButtonAutoFontSizeAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonAutoFontSizeAll.Name = "ToolButtonAutoFontSizeAll"
        Me.ToolButtonAutoFontSizeAll.Size = New System.Drawing.Size(28, 33)
        Me.ToolButtonAutoFontSizeAll.Text = "選択セル自動調整"
        '
        'ToolButtonFontUp
        '
        Me.ToolButtonFontUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonFontUp.Image = CType(resources.GetObject("ToolButtonFontUp.Image"), System.Drawing.Image)
        Me.ToolButtonFontUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonFontUp.Name = "ToolButtonFontUp"
        Me.ToolButtonFontUp.Size = New System.Drawing.Size(28, 33)
        Me.ToolButtonFontUp.Text = "フォントサイズ拡大"
        '
        'ToolButtonFontDown
        '
        Me.ToolButtonFontDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonFontDown.Image = CType(resources.GetObject("ToolButtonFontDown.Image"), System.Drawing.Image)
        Me.ToolButtonFontDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonFontDown.Name = "ToolButtonFontDown"
        Me.ToolButtonFontDown.Size = New System.Drawing.Size(28, 33)
        Me.ToolButtonFontDown.Text = "フォントサイズ縮小"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 36)
        '
        'ToolButtonFontPlain
        '
        Me.ToolButtonFontPlain.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonFontPlain.Image = CType(resources.GetObject("ToolButtonFontPlain.Image"), System.Drawing.Image)
        Me.ToolButtonFontPlain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonFontPlain.Name = "ToolButtonFontPlain"
        Me.ToolButtonFontPlain.Size = New System.Drawing.Size(28, 33)
        Me.ToolButtonFontPlain.Text = "フォントリセット"
        '
        'FontDialog
        '
        Me.FontDialog.ShowColor = True
        '
        'LoadNameListBoxA
        '
        Me.LoadNameListBoxA.FormattingEnabled = True
        Me.LoadNameListBoxA.ItemHeight = 12
        Me.LoadNameListBoxA.Location = New System.Drawing.Point(11, 91)
        Me.LoadNameListBoxA.Name = "LoadNameListBoxA"
        Me.LoadNameListBoxA.Size = New System.Drawing.Size(140, 100)
        Me.LoadNameListBoxA.TabIndex = 12
        '
        'LoadNameListBoxB
        '
        Me.LoadNameListBoxB.FormattingEnabled = True
        Me.LoadNameListBoxB.ItemHeight = 12
        Me.LoadNameListBoxB.Location = New System.Drawing.Point(156, 91)
        Me.LoadNameListBoxB.Name = "LoadNameListBoxB"
        Me.LoadNameListBoxB.Size = New System.Drawing.Size(140, 100)
        Me.LoadNameListBoxB.TabIndex = 22
        '
        'LoadNameListBoxC
        '
        Me.LoadNameListBoxC.FormattingEnabled = True
        Me.LoadNameListBoxC.ItemHeight = 12
        Me.LoadNameListBoxC.Location = New System.Drawing.Point(301, 91)
        Me.LoadNameListBoxC.Name = "LoadNameListBoxC"
        Me.LoadNameListBoxC.Size = New System.Drawing.Size(140, 100)
        Me.LoadNameListBoxC.TabIndex = 32
        '
        'txtLoadNameA
        '
        Me.txtLoadNameA.Location = New System.Drawing.Point(11, 38)
        Me.txtLoadNameA.Name = "txtLoadNameA"
        Me.txtLoadNameA.Size = New System.Drawing.Size(140, 19)
        Me.txtLoadNameA.TabIndex = 11
        '
        'txtLoadNameB
        '
        Me.txtLoadNameB.Location = New System.Drawing.Point(156, 38)
        Me.txtLoadNameB.Name = "txtLoadNameB"
        Me.txtLoadNameB.Size = New System.Drawing.Size(140, 19)
        Me.txtLoadNameB.TabIndex = 21
        '
        'txtLoadNameC
        '
        Me.txtLoadNameC.Location = New System.Drawing.Point(301, 38)
        Me.txtLoadNameC.Name = "txtLoadNameC"
        Me.txtLoadNameC.Size = New System.Drawing.Size(140, 19)
        Me.txtLoadNameC.TabIndex = 31
        '
        'lblNameA
        '
        Me.lblNameA.Location = New System.Drawing.Point(11, 19)
        Me.lblNameA.Name = "lblNameA"
        Me.lblNameA.Size = New System.Drawing.Size(29, 12)
        Me.lblNameA.TabIndex = 10
        Me.lblNameA.Text = "場所"
        '
        'lblNameB
        '
        Me.lblNameB.Location = New System.Drawing.Point(155, 19)
        Me.lblNameB.Name = "lblNameB"
        Me.lblNameB.Size = New System.Drawing.Size(29, 12)
        Me.lblNameB.TabIndex = 20
        Me.lblNameB.Text = "機器"
        '
        'lblNameC
        '
        Me.lblNameC.Location = New System.Drawing.Point(300, 19)
        Me.lblNameC.Name = "lblNameC"
        Me.lblNameC.Size = New System.Drawing.Size(36, 12)
        Me.lblNameC.TabIndex = 30
        Me.lblNameC.Text = "その他"
        '
        'btnInputLoadNameA
        '
        Me.btnInputLoadNameA.Location = New System.Drawing.Point(11, 62)
        Me.btnInputLoadNameA.Name = "btnInputLoadNameA"
        Me.btnInputLoadNameA.Size = New System.Drawing.Size(65, 23)
        Me.btnInputLoadNameA.TabIndex = 13
        Me.btnInputLoadNameA.Text = "入　力"
        Me.btnInputLoadNameA.UseVisualStyleBackColor = True
        '
        'btnInputLoadNameB
        '
        Me.btnInputLoadNameB.Location = New System.Drawing.Point(156, 62)
        Me.btnInputLoadNameB.Name = "btnInputLoadNameB"
        Me.btnInputLoadNameB.Size = New System.Drawing.Size(65, 23)
        Me.btnInputLoadNameB.TabIndex = 23
        Me.btnInputLoadNameB.Text = "入　力"
        Me.btnInputLoadNameB.UseVisualStyleBackColor = True
        '
        'btnInputLoadNameC
        '
        Me.btnInputLoadNameC.Location = New System.Drawing.Point(302, 62)
        Me.btnInputLoadNameC.Name = "btnInputLoadNameC"
        Me.btnInputLoadNameC.Size = New System.Drawing.Size(65, 23)
        Me.btnInputLoadNameC.TabIndex = 33
        Me.btnInputLoadNameC.Text = "入　力"
        Me.btnInputLoadNameC.UseVisualStyleBackColor = True
        '
        'btnRemoveLoadNameA
        '
        Me.btnRemoveLoadNameA.Font = New System.Drawing.Font("MS UI Gothic", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRemoveLoadNameA.Location = New System.Drawing.Point(82, 62)
        Me.btnRemoveLoadNameA.Name = "btnRemoveLoadNameA"
        Me.btnRemoveLoadNameA.Size = New System.Drawing.Size(69, 23)
        Me.btnRemoveLoadNameA.TabIndex = 14
        Me.btnRemoveLoadNameA.Text = "リストから削除"
        Me.btnRemoveLoadNameA.UseVisualStyleBackColor = True
        '
        'btnRemoveLoadNameB
        '
        Me.btnRemoveLoadNameB.Font = New System.Drawing.Font("MS UI Gothic", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRemoveLoadNameB.Location = New System.Drawing.Point(227, 62)
        Me.btnRemoveLoadNameB.Name = "btnRemoveLoadNameB"
        Me.btnRemoveLoadNameB.Size = New System.Drawing.Size(69, 23)
        Me.btnRemoveLoadNameB.TabIndex = 24
        Me.btnRemoveLoadNameB.Text = "リストから削除"
        Me.btnRemoveLoadNameB.UseVisualStyleBackColor = True
        '
        'btnRemoveLoadNameC
        '
        Me.btnRemoveLoadNameC.Font = New System.Drawing.Font("MS UI Gothic", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRemoveLoadNameC.Location = New System.Drawing.Point(372, 62)
        Me.btnRemoveLoadNameC.Name = "btnRemoveLoadNameC"
        Me.btnRemoveLoadNameC.Size = New System.Drawing.Size(69, 23)
        Me.btnRemoveLoadNameC.TabIndex = 34
        Me.btnRemoveLoadNameC.Text = "リストから削除"
        Me.btnRemoveLoadNameC.UseVisualStyleBackColor = True
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.FileName = "Label.lbl"
        '
        'LabelEditPanel
        '
        Me.LabelEditPanel.AutoScroll = True
        Me.LabelEditPanel.AutoScrollMargin = New System.Drawing.Size(10, 0)
        Me.LabelEditPanel.BackColor = System.Drawing.Color.White
        Me.LabelEditPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelEditPanel.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEditPanel.ForeColor = System.Drawing.Color.Black
        Me.LabelEditPanel.Location = New System.Drawing.Point(12, 285)
        Me.LabelEditPanel.Name = "LabelEditPanel"
        Me.LabelEditPanel.Size = New System.Drawing.Size(760, 240)
        Me.LabelEditPanel.TabIndex = 40
        Me.LabelEditPanel.TabStop = True
        '
        'lblCir
        '
        Me.lblCir.AutoSize = True
        Me.lblCir.Location = New System.Drawing.Point(33, 74)
        Me.lblCir.Name = "lblCir"
        Me.lblCir.Size = New System.Drawing.Size(65, 12)
        Me.lblCir.TabIndex = 60
        Me.lblCir.Text = "回路数設定"
        '
        'circuitNumBox
        '
        Me.circuitNumBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.circuitNumBox.FormattingEnabled = True
        Me.circuitNumBox.Location = New System.Drawing.Point(35, 93)
        Me.circuitNumBox.Name = "circuitNumBox"
        Me.circuitNumBox.Size = New System.Drawing.Size(102, 20)
        Me.circuitNumBox.TabIndex = 61
        '
        'btnSetCircuitNum
        '
        Me.btnSetCircuitNum.Location = New System.Drawing.Point(72, 150)
        Me.btnSetCircuitNum.Name = "btnSetCircuitNum"
        Me.btnSetCircuitNum.Size = New System.Drawing.Size(65, 23)
        Me.btnSetCircuitNum.TabIndex = 63
        Me.btnSetCircuitNum.Text = "変更"
        Me.btnSetCircuitNum.UseVisualStyleBackColor = True
        '
        'lbl2nd
        '
        Me.lbl2nd.AutoSize = True
        Me.lbl2nd.Location = New System.Drawing.Point(171, 74)
        Me.lbl2nd.Name = "lbl2nd"
        Me.lbl2nd.Size = New System.Drawing.Size(77, 12)
        Me.lbl2nd.TabIndex = 80
        Me.lbl2nd.Text = "回路番号設定"
        '
        'txt2nd
        '
        Me.txt2nd.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt2nd.Location = New System.Drawing.Point(234, 93)
        Me.txt2nd.MaxLength = 2
        Me.txt2nd.Name = "txt2nd"
        Me.txt2nd.Size = New System.Drawing.Size(41, 19)
        Me.txt2nd.TabIndex = 82
        '
        'btnSet2nd
        '
        Me.btnSet2nd.Location = New System.Drawing.Point(210, 180)
        Me.btnSet2nd.Name = "btnSet2nd"
        Me.btnSet2nd.Size = New System.Drawing.Size(65, 23)
        Me.btnSet2nd.TabIndex = 85
        Me.btnSet2nd.Text = "設定"
        Me.btnSet2nd.UseVisualStyleBackColor = True
        Me.btnSet2nd.Visible = False
        '
        'PrintDocument
        '
        Me.PrintDocument.DocumentName = "負荷名称シート印刷"
        '
        'PrintPreviewDialog
        '
        Me.PrintPreviewDialog.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog.ClientSize = New System.Drawing.Size(398, 298)
        Me.PrintPreviewDialog.Enabled = True
        Me.PrintPreviewDialog.Icon = CType(resources.GetObject("PrintPreviewDialog.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog.Name = "PrintPreviewDialog"
        Me.PrintPreviewDialog.Visible = False
        '
        'btnCreateNew
        '
        Me.btnCreateNew.Location = New System.Drawing.Point(72, 121)
        Me.btnCreateNew.Name = "btnCreateNew"
        Me.btnCreateNew.Size = New System.Drawing.Size(65, 23)
        Me.btnCreateNew.TabIndex = 62
        Me.btnCreateNew.Text = "新規作成"
        Me.btnCreateNew.UseVisualStyleBackColor = True
        '
        'lblPaper
        '
        Me.lblPaper.AutoSize = True
        Me.lblPaper.Location = New System.Drawing.Point(3, 0)
        Me.lblPaper.Name = "lblPaper"
        Me.lblPaper.Size = New System.Drawing.Size(82, 12)
        Me.lblPaper.TabIndex = 66
        Me.lblPaper.Text = "用紙サイズ選択"
        '
        'rdoA3
        '
        Me.rdoA3.AutoSize = True
        Me.rdoA3.Location = New System.Drawing.Point(66, 15)
        Me.rdoA3.Name = "rdoA3"
        Me.rdoA3.Size = New System.Drawing.Size(37, 16)
        Me.rdoA3.TabIndex = 68
        Me.rdoA3.TabStop = True
        Me.rdoA3.Text = "A3"
        Me.rdoA3.UseVisualStyleBackColor = True
        '
        'pnlPaper
        '
        Me.pnlPaper.Controls.Add(Me.lblPaper)
        Me.pnlPaper.Controls.Add(Me.rdoA4)
        Me.pnlPaper.Controls.Add(Me.rdoA3)
        Me.pnlPaper.Location = New System.Drawing.Point(35, 191)
        Me.pnlPaper.Name = "pnlPaper"
        Me.pnlPaper.Size = New System.Drawing.Size(115, 56)
        Me.pnlPaper.TabIndex = 65
        Me.pnlPaper.Visible = False
        '
        'rdoA4
        '
        Me.rdoA4.AutoSize = True
        Me.rdoA4.Checked = True
        Me.rdoA4.Location = New System.Drawing.Point(22, 15)
        Me.rdoA4.Name = "rdoA4"
        Me.rdoA4.Size = New System.Drawing.Size(37, 16)
        Me.rdoA4.TabIndex = 67
        Me.rdoA4.TabStop = True
        Me.rdoA4.Text = "A4"
        Me.rdoA4.UseVisualStyleBackColor = True
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statusLblFontName, Me.statusLblFontSize, Me.statusLblFontColor, Me.statusLblTextAlign, Me.statusLblFontBold, Me.statusLblFontItalic, Me.statusLblFontStrikeout, Me.statusLblFontUnderline})
        Me.StatusStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.StatusStrip.Location = New System.Drawing.Point(0, 539)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(782, 21)
        Me.StatusStrip.TabIndex = 3
        Me.StatusStrip.Text = "StatusStrip"
        Me.StatusStrip.Visible = False
        '
        'statusLblFontName
        '
        Me.statusLblFontName.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.statusLblFontName.Name = "statusLblFontName"
        Me.statusLblFontName.Size = New System.Drawing.Size(50, 12)
        Me.statusLblFontName.Text = "フォント名"
        '
        'statusLblFontSize
        '
        Me.statusLblFontSize.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.statusLblFontSize.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.statusLblFontSize.Name = "statusLblFontSize"
        Me.statusLblFontSize.Size = New System.Drawing.Size(38, 16)
        Me.statusLblFontSize.Text = "サイズ"
        '
        'statusLblFontColor
        '
        Me.statusLblFontColor.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.statusLblFontColor.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.statusLblFontColor.Name = "statusLblFontColor"
        Me.statusLblFontColor.Size = New System.Drawing.Size(21, 16)
        Me.statusLblFontColor.Text = "色"
        '
        'statusLblTextAlign
        '
        Me.statusLblTextAlign.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.statusLblTextAlign.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.statusLblTextAlign.Name = "statusLblTextAlign"
        Me.statusLblTextAlign.Size = New System.Drawing.Size(33, 16)
        Me.statusLblTextAlign.Text = "配置"
        '
        'statusLblFontBold
        '
        Me.statusLblFontBold.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.statusLblFontBold.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.statusLblFontBold.Name = "statusLblFontBold"
        Me.statusLblFontBold.Size = New System.Drawing.Size(35, 16)
        Me.statusLblFontBold.Text = "太字"
        '
        'statusLblFontItalic
        '
        Me.statusLblFontItalic.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.statusLblFontItalic.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Italic)
        Me.statusLblFontItalic.Name = "statusLblFontItalic"
        Me.statusLblFontItalic.Size = New System.Drawing.Size(33, 16)
        Me.statusLblFontItalic.Text = "斜体"
        '
        'statusLblFontStrikeout
        '
        Me.statusLblFontStrikeout.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.statusLblFontStrikeout.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Strikeout)
        Me.statusLblFontStrikeout.Name = "statusLblFontStrikeout"
        Me.statusLblFontStrikeout.Size = New System.Drawing.Size(62, 16)
        Me.statusLblFontStrikeout.Text = "取り消し線"
        '
        'statusLblFontUnderline
        '
        Me.statusLblFontUnderline.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.statusLblFontUnderline.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Underline)
        Me.statusLblFontUnderline.Name = "statusLblFontUnderline"
        Me.statusLblFontUnderline.Size = New System.Drawing.Size(33, 16)
        Me.statusLblFontUnderline.Text = "下線"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnRemoveLoadNameC)
        Me.GroupBox1.Controls.Add(Me.btnRemoveLoadNameB)
        Me.GroupBox1.Controls.Add(Me.btnRemoveLoadNameA)
        Me.GroupBox1.Controls.Add(Me.btnInputLoadNameC)
        Me.GroupBox1.Controls.Add(Me.btnInputLoadNameB)
        Me.GroupBox1.Controls.Add(Me.btnInputLoadNameA)
        Me.GroupBox1.Controls.Add(Me.lblNameC)
        Me.GroupBox1.Controls.Add(Me.lblNameB)
        Me.GroupBox1.Controls.Add(Me.lblNameA)
        Me.GroupBox1.Controls.Add(Me.txtLoadNameC)
        Me.GroupBox1.Controls.Add(Me.txtLoadNameB)
        Me.GroupBox1.Controls.Add(Me.txtLoadNameA)
        Me.GroupBox1.Controls.Add(Me.LoadNameListBoxC)
        Me.GroupBox1.Controls.Add(Me.LoadNameListBoxB)
        Me.GroupBox1.Controls.Add(Me.LoadNameListBoxA)
        Me.GroupBox1.Location = New System.Drawing.Point(311, 74)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(458, 201)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "負荷名称"
        '
        'btnSet2ndAll
        '
        Me.btnSet2ndAll.Location = New System.Drawing.Point(187, 121)
        Me.btnSet2ndAll.Name = "btnSet2ndAll"
        Me.btnSet2ndAll.Size = New System.Drawing.Size(88, 23)
        Me.btnSet2ndAll.TabIndex = 83
        Me.btnSet2ndAll.Text = "すべて連番"
        Me.btnSet2ndAll.UseVisualStyleBackColor = True
        '
        'btnSet2ndPart
        '
        Me.btnSet2ndPart.Font = New System.Drawing.Font("MS UI Gothic", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSet2ndPart.Location = New System.Drawing.Point(187, 150)
        Me.btnSet2ndPart.Name = "btnSet2ndPart"
        Me.btnSet2ndPart.Size = New System.Drawing.Size(88, 23)
        Me.btnSet2ndPart.TabIndex = 84
        Me.btnSet2ndPart.Text = "空白を除く連番"
        Me.btnSet2ndPart.UseVisualStyleBackColor = True
        '
        'lbl2ndStart
        '
        Me.lbl2ndStart.AutoSize = True
        Me.lbl2ndStart.Location = New System.Drawing.Point(181, 96)
        Me.lbl2ndStart.Name = "lbl2ndStart"
        Me.lbl2ndStart.Size = New System.Drawing.Size(47, 12)
        Me.lbl2ndStart.TabIndex = 81
        Me.lbl2ndStart.Text = "初期値："
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(790, 569)
        Me.Controls.Add(Me.lbl2ndStart)
        Me.Controls.Add(Me.btnSet2ndPart)
        Me.Controls.Add(Me.btnSet2ndAll)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.pnlPaper)
        Me.Controls.Add(Me.btnCreateNew)
        Me.Controls.Add(Me.btnSet2nd)
        Me.Controls.Add(Me.txt2nd)
        Me.Controls.Add(Me.lbl2nd)
        Me.Controls.Add(Me.btnSetCircuitNum)
        Me.Controls.Add(Me.circuitNumBox)
        Me.Controls.Add(Me.lblCir)
        Me.Controls.Add(Me.LabelEditPanel)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.MinimumSize = New System.Drawing.Size(640, 480)
        Me.Name = "MainForm"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.pnlPaper.ResumeLayout(False)
        Me.pnlPaper.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuItemFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemOpenFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemPrintPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemAlignLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemCenter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemAlignRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemFormat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemAutoFontSizeParent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemAutoFontSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemAutoFontSizeAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolButtonNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolButtonOpenFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolButtonSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolButtonPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolButtonCut As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolButtonCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolButtonPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemHelpParent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolButtonFont As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolButtonPrintPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolButtonAlignLeft As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolButtonAlignCenter As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolButtonAlignRight As System.Windows.Forms.ToolStripButton
    Friend WithEvents FontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents LoadNameListBoxA As System.Windows.Forms.ListBox
    Friend WithEvents LoadNameListBoxB As System.Windows.Forms.ListBox
    Friend WithEvents LoadNameListBoxC As System.Windows.Forms.ListBox
    Friend WithEvents txtLoadNameA As System.Windows.Forms.TextBox
    Friend WithEvents txtLoadNameB As System.Windows.Forms.TextBox
    Friend WithEvents txtLoadNameC As System.Windows.Forms.TextBox
    Friend WithEvents lblNameA As System.Windows.Forms.Label
    Friend WithEvents lblNameB As System.Windows.Forms.Label
    Friend WithEvents lblNameC As System.Windows.Forms.Label
    Friend WithEvents btnInputLoadNameA As System.Windows.Forms.Button
    Friend WithEvents btnInputLoadNameB As System.Windows.Forms.Button
    Friend WithEvents btnInputLoadNameC As System.Windows.Forms.Button
    Friend WithEvents btnRemoveLoadNameA As System.Windows.Forms.Button
    Friend WithEvents btnRemoveLoadNameB As System.Windows.Forms.Button
    Friend WithEvents btnRemoveLoadNameC As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents LabelEditPanel As System.Windows.Forms.Panel
    Friend WithEvents MenuItemHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolButtonAutoFontSizeAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblCir As System.Windows.Forms.Label
    Friend WithEvents btnSetCircuitNum As System.Windows.Forms.Button
    Friend WithEvents lbl2nd As System.Windows.Forms.Label
    Friend WithEvents txt2nd As System.Windows.Forms.TextBox
    Friend WithEvents btnSet2nd As System.Windows.Forms.Button
    Friend WithEvents circuitNumBox As System.Windows.Forms.ComboBox
    Friend WithEvents PrintPreviewDialog As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents ToolButtonFontUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuItemFontUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemFontDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolButtonFontDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCreateNew As System.Windows.Forms.Button
    Friend WithEvents lblPaper As System.Windows.Forms.Label
    Friend WithEvents rdoA3 As System.Windows.Forms.RadioButton
    Friend WithEvents pnlPaper As System.Windows.Forms.Panel
    Friend WithEvents rdoA4 As System.Windows.Forms.RadioButton
    Friend WithEvents ToolButtonFontPlain As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuItemAutoFontPlainParent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemAutoFontPlain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemAutoFontPlainAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemEditSelectedLabel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents statusLblFontName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents statusLblFontSize As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents statusLblFontColor As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents statusLblTextAlign As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents statusLblFontBold As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents statusLblFontItalic As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents statusLblFontStrikeout As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents statusLblFontUnderline As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSet2ndAll As System.Windows.Forms.Button
    Friend WithEvents btnSet2ndPart As System.Windows.Forms.Button
    Friend WithEvents lbl2ndStart As System.Windows.Forms.Label

End Class
