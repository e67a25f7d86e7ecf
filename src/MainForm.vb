' Edits and prints a sheet of load names for a home distribution board. The sheet is a row of
' panels on screen, each holding two name cells and two small number cells, and the first two
' cells are set apart in red as primary feed cells. Menu items, toolbar buttons and arrow keys all
' lead to Process methods, which act on selectedLabel, or on selectedTextBox while an in-place
' editor is open. labelList and labelNumList hold the cells in panel order, two per panel, so
' index 2k is a panel's top cell and 2k+1 its bottom; saving, loading, numbering and printing all
' rely on that pairing. currentCircuitNum sets the panel count through GetRptNum and, through
' circuitList, the paper options and print layout. IsChanged tracks unsaved edits and is checked
' before closing the form or opening a file.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Drawing.Printing
Imports System.Reflection

''' <summary>
''' 住宅用分電盤 負荷名称シート作成 メインフォーム
''' </summary>
Public Class MainForm

    ''' <summary>ラベル編集中(True)</summary>
    Private labelEditing As Boolean
    ''' <summary>ラベルコピー用変数</summary>
    Private copyString As String
    ''' <summary>
    ''' Holds a detached Label carrying the text, font, color and alignment that ProcessCopy
    ''' captured. ProcessPaste reads from it, and it stays Nothing until the first copy, so pasting
    ''' does nothing before then.
    ''' </summary>
    Private copyLblObj As Label
    ''' <summary>読み込み/保存中のファイル名</summary>
    Private currentFileName As String
    ''' <summary>選択されているラベル</summary>
    Private selectedLabel As Label
    ''' <summary>
    ''' Set while an in-place editor opened by lblLoadName_DoubleClick sits over selectedLabel.
    ''' Copy, paste, delete and the status bar hold off while it is set. Selecting another cell,
    ''' opening a file or changing the circuit count first writes its text back into the label.
    ''' </summary>
    Private selectedTextBox As TextBox
    ''' <summary>
    ''' Parent panel of the last clicked cell, recorded by lblLoadName_Click.
    ''' </summary>
    Private selectedLabelPanel As Panel
    ''' <summary>ラベルリスト(事業名)</summary>
    Private labelList As New List(Of Label)
    ''' <summary>ラベルリスト(個別負荷番号)</summary>
    Private labelNumList As New List(Of Label)

    ''' <summary>一次送り数</summary>
    Private Const NUM_OF_PRIMARY As Integer = 2
    ''' <summary>デフォルト回路数</summary>
    Private Const DEFAULT_CIRCUIT As Integer = 14
    ''' <summary>入力可能な最大回路数</summary>
    Private maxCircuitNum As Integer
    ''' <summary>現在の回路数</summary>
    Private currentCircuitNum As Integer
    ''' <summary>保存要否(True:未保存)</summary>
    Private IsChanged As Boolean = False
    ''' <summary>保存確認メッセージ</summary>
    Private Const MSG_ISCHANGED As String =
        "内容は変更されています。" + vbCrLf + "変更を保存しますか?"
    ''' <summary>タイトル</summary>
    Private Const TITLE_TEXT As String =
        "住宅用分電盤 負荷名称シート作成"
    ''' <summary>回路数情報</summary>
    Private circuitList As New List(Of circuitInfo)

    ''' <summary>回路数情報構造体</summary>
    Private Structure circuitInfo
        ''' <summary>
        ''' First tab-separated column of a circuit list line: a circuit count that is offered in
        ''' circuitNumBox and checked against loaded files.
        ''' </summary>
        Public circuitNum As Integer
        ''' <summary>
        ''' Second column. SaveCurrentCircuitNum and PrintLabel branch on it, with 1, 2 and 3
        ''' handled specially. A count that is not in the list is treated as type 0.
        ''' </summary>
        Public circuitType As Integer
    End Structure

#Region "フォームイベント"
    ''' <summary>
    ''' The order matters. Initialize fills circuitList and maxCircuitNum, which
    ''' SaveCurrentCircuitNum and file loading read. MakeLabelPanels has to build the cells before
    ''' ChgPrimaryFont can color cells 0 and 1.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception here, such as a missing circuit list or a line with a non-numeric column,
        ' produces one error message and leaves the form only as far set up as it got.
        Try
            '初期化処理
            Initialize(True)
            'デフォルト回路数のラベルパネルを生成
            MakeLabelPanels(GetRptNum(DEFAULT_CIRCUIT))
            '一次送り回路の表示色設定
            ChgPrimaryFont()
            '回路数を記録
            SaveCurrentCircuitNum(DEFAULT_CIRCUIT)
        Catch ex As Exception
            MsgBox("初期化に失敗しました。", MsgBoxStyle.Critical, "エラー")
        End Try
    End Sub

    Private Sub Initialize(ByVal initializeLoadnameList As Boolean)

        ' Only MainForm_Load passes True. SetCircuitBox appends to circuitList and to the combo
        ' box items, so reloading on every new sheet would duplicate both; ProcessNew passes False
        ' and keeps them.
        If initializeLoadnameList = True Then
            '負荷名称設定用のリストを設定
            SetLoadNameListBox(Me.LoadNameListBoxA, Constants.NAME_LIST_A_FILENAME)
            SetLoadNameListBox(Me.LoadNameListBoxB, Constants.NAME_LIST_B_FILENAME)
            SetLoadNameListBox(Me.LoadNameListBoxC, Constants.NAME_LIST_C_FILENAME)
            '回路数リストを設定
            SetCircuitBox(Me.circuitNumBox, Constants.CIRCUIT_HOME_FILENAME)
        End If

        ' The entry boxes, file name, numbering start, unsaved flag and selection are reset on
        ' every call, whether or not the lists are reloaded.
        Me.txtLoadNameA.Text = ""
        Me.txtLoadNameB.Text = ""
        Me.txtLoadNameC.Text = ""
        '現在のファイル名をクリア
        Me.currentFileName = ""

        '回路番号初期化
        Me.txt2nd.Text = "1"

        '変更状態(未保存)をクリア
        Me.IsChanged = False

        '選択中のラベルを解除
        Me.selectedLabel = Nothing
        Me.selectedTextBox = Nothing
        ' The status bar hides because nothing is selected; DispFontInfo shows it again once a
        ' cell is picked.
        Me.StatusStrip.Visible = False

        Me.Text = TITLE_TEXT

    End Sub

    ''' <summary>
    ''' 回路数ボックスの設定
    ''' </summary>
    ''' <param name="cmbBox">回路数用コンボボックス</param>
    ''' <param name="fileName">回路数.txtのパス</param>
    Private Sub SetCircuitBox(ByVal cmbBox As ComboBox, ByVal fileName As String)

        ' Each line is "count<TAB>type". The file is not checked for existence, so a missing file
        ' throws to the caller's Catch, as does a line without a second column. maxCircuitNum
        ' keeps the largest count: lines "14<TAB>1" and "32<TAB>3" leave it at 32.
        Using reader As New StreamReader(fileName, Encoding.Default)
            While reader.Peek >= 0
                Dim circuitLine As String() = Split(reader.ReadLine(), vbTab)
                Dim cInfo As New circuitInfo
                cInfo.circuitNum = CInt(circuitLine(0))
                cInfo.circuitType = CInt(circuitLine(1))
                '回路数情報を追加
                Me.circuitList.Add(cInfo)
                '最大回路数を更新
                If cInfo.circuitNum > Me.maxCircuitNum Then
                    Me.maxCircuitNum = cInfo.circuitNum
                End If
                cmbBox.Items.Add(circuitLine(0))
            End While
        End Using

        ' The box starts on DEFAULT_CIRCUIT as text, whether or not that count is among the items
        ' read.
        cmbBox.Text = CStr(DEFAULT_CIRCUIT)
    End Sub

    ''' <summary>
    ''' 名称リストボックスの設定
    ''' </summary>
    ''' <param name="lstBox">名称リスト用リストボックス</param>
    ''' <param name="fileName">nameListx.txtのパス</param>
    Private Sub SetLoadNameListBox(ByVal lstBox As ListBox, ByVal fileName As String)

        ' A missing name file leaves the list box without a data source. SaveLoadNameList then
        ' writes an empty file in its place on close.
        If File.Exists(fileName) = False Then
            Return
        End If
        ' Passed to each item as its sort index, so the names are numbered 0, 1, 2 and so on in
        ' file order. Blank lines take no number.
        Dim sortIndexSeq As Integer = 0

        Dim nameList As New List(Of LoadNameListItem)
        Using reader As New StreamReader(fileName, Encoding.Default)
            While reader.Peek >= 0
                Dim nameLine As String = reader.ReadLine
                If Not String.IsNullOrEmpty(nameLine) Then
                    Dim split() As String = nameLine.Split(vbTab)
                    Dim name As String = ""
                    Dim useCount As Integer = 0
                    ' With two or more columns, the first is the name and the second is the use
                    ' count; a non-numeric count becomes 0 and extra columns are ignored. For
                    ' example, "Lights<TAB>3" gives a count of 3, while "Lights" and
                    ' "Lights<TAB>x" give 0.
                    If split.Length >= 2 Then
                        name = split(0)
                        If IsNumeric(split(1)) Then
                            useCount = CInt(split(1))
                        Else
                            useCount = 0
                        End If
                    ElseIf split.Length = 1 Then
                        name = split(0)
                        useCount = 0
                    End If
                    nameList.Add(New LoadNameListItem(name, useCount, sortIndexSeq))
                    sortIndexSeq += 1
                End If
            End While
        End Using

        ' Sort relies on LoadNameListItem's own comparison, which is given the use count and the
        ' file position of each name.
        nameList.Sort()

        ' DisplayMember and ValueMember are both "Name", so the box shows names and SelectedValue
        ' returns the name string that InputDCLoadName appends to a cell.
        lstBox.DataSource = nameList
        lstBox.DisplayMember = "Name"
        lstBox.ValueMember = "Name"

    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Dim result As Integer
        ' Unsaved edits get Yes, No or Cancel: Yes saves, No closes without saving, and anything
        ' else keeps the form open.
        If Me.IsChanged = True Then
            result = MsgBox(MSG_ISCHANGED, MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNoCancel, "確認")

            Select Case result
                Case MsgBoxResult.No
                    '終了処理継続
                Case MsgBoxResult.Yes
                    '上書き保存
                    ProcessSaveAs()
                    ' ProcessSaveAs clears IsChanged only when the user picks a file, so a
                    ' cancelled save dialog leaves it True and the close is called off. Yes always
                    ' goes through the save dialog, even when the sheet already has a file name.
                    If IsChanged = True Then
                        '保存されなかった場合はいったん終了をキャンセル
                        e.Cancel = True
                        Exit Sub
                    End If
                Case Else
                    e.Cancel = True
                    Exit Sub
            End Select

        Else
            ' With nothing unsaved, the user still has to confirm before quitting.
            result = MsgBox("終了しますか?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, "確認")

            If result <> MsgBoxResult.Yes Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' Reached only when the close goes ahead; the StartUp form is made visible again.
        My.Forms.StartUp.Visible = True

    End Sub

    ''' <summary>
    ''' Writes the three name lists back in their current sorted order, with their use counts, so
    ''' the counts gathered this session carry over to the next start.
    ''' </summary>
    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        '終了
        '負荷名称リストを保存
        SaveLoadNameList(Me.LoadNameListBoxA, Constants.NAME_LIST_A_FILENAME)
        SaveLoadNameList(Me.LoadNameListBoxB, Constants.NAME_LIST_B_FILENAME)
        SaveLoadNameList(Me.LoadNameListBoxC, Constants.NAME_LIST_C_FILENAME)

    End Sub

    ''' <summary>
    ''' 負荷名称リストの保存
    ''' </summary>
    Private Sub SaveLoadNameList(ByVal loadNameListBox As ListBox, ByVal fileName As String)

        ' The file is overwritten in shift_jis as "name<TAB>count" lines, the same layout
        ' SetLoadNameListBox reads back.
        Using writer As New StreamWriter(fileName, False, Encoding.GetEncoding("shift_jis"))
            Dim nameList As List(Of LoadNameListItem) = CType(loadNameListBox.DataSource, List(Of LoadNameListItem))
            If nameList IsNot Nothing Then
                For Each item As LoadNameListItem In nameList
                    writer.WriteLine(item.Name + vbTab + item.UseCount.ToString)
                Next
            End If
        End Using

    End Sub

#End Region

#Region "メニューイベント"

    ''' <summary>
    ''' Menu and toolbar handlers only forward to the Process methods, so both routes share one
    ''' behavior; changing a Process method changes both.
    ''' </summary>
    Private Sub MenuItemNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemNew.Click
        ProcessNew()
    End Sub

    Private Sub MenuItemOpenFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemOpenFile.Click
        ProcessOpenFile()
    End Sub

    Private Sub MenuItemSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSave.Click
        ProcessSave()
    End Sub

    Private Sub MenuItemSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSaveAs.Click
        ProcessSaveAs()
    End Sub

    Private Sub MenuItemPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPrint.Click
        ProcessPrint()
    End Sub

    Private Sub MenuItemPrintPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPrintPreview.Click
        ProcessPrintPreview()
    End Sub

    Private Sub MenuItemExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemExit.Click
        ProcessExit()
    End Sub

    Private Sub MenuItemCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemCut.Click
        ProcessCut()
    End Sub

    Private Sub MenuItemCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemCopy.Click
        ProcessCopy()
    End Sub

    Private Sub MenuItemPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPaste.Click
        ProcessPaste()
    End Sub

    Private Sub MenuItemDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemDelete.Click
        ProcessDelete()
    End Sub

    Private Sub MenuItemAlignLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemAlignLeft.Click
        ProcessAlignLeft()
    End Sub

    Private Sub MenuItemCenter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemCenter.Click
        ProcessAlignCenter()
    End Sub

    Private Sub MenuItemAlignRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemAlignRight.Click
        ProcessAlignRight()
    End Sub

    Private Sub MenuItemEditSelectedLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemEditSelectedLabel.Click
        ProcessEditSelectedLabel()
    End Sub

    Private Sub MenuItemFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemFont.Click
        ProcessFont()
    End Sub

    Private Sub MenuItemAutoFontSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemAutoFontSize.Click
        ProcessAutoFontSize()
    End Sub

    Private Sub MenuItemAutoFontSizeAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemAutoFontSizeAll.Click
        ProcessAutoFontSizeAll()
    End Sub

    Private Sub MenuItemFontUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemFontUp.Click
        ProcessFontUp()
    End Sub

    Private Sub MenuItemFontDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemFontDown.Click
        ProcessFontDown()
    End Sub

    Private Sub MenuItemAutoFontPlain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemAutoFontPlain.Click
        ProcessFontClear()
    End Sub

    Private Sub MenuItemAutoFontPlainAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemAutoFontPlainAll.Click
        ProcessFontClearAll()
    End Sub

    Private Sub MenuItemHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemHelp.Click
        ProcessHelp()
    End Sub

    Private Sub ToolButtonNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonNew.Click
        ProcessNew()
    End Sub

    Private Sub ToolButtonOpenFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonOpenFile.Click
        ProcessOpenFile()
    End Sub

    Private Sub ToolButtonSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonSave.Click
        ProcessSave()
    End Sub

    Private Sub ToolButtonPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonPrint.Click
        ProcessPrint()
    End Sub

    Private Sub ToolButtonPrintPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonPrintPreview.Click
        ProcessPrintPreview()
    End Sub

    Private Sub ToolButtonCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonCut.Click
        ProcessCut()
    End Sub

    Private Sub ToolButtonCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonCopy.Click
        ProcessCopy()
    End Sub

    Private Sub ToolButtonPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonPaste.Click
        ProcessPaste()
    End Sub

    Private Sub ToolButtonAlignLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonAlignLeft.Click
        ProcessAlignLeft()
    End Sub

    Private Sub ToolButtonAlignCenter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonAlignCenter.Click
        ProcessAlignCenter()
    End Sub

    Private Sub ToolButtonAlignRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonAlignRight.Click
        ProcessAlignRight()
    End Sub

    Private Sub ToolButtonFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonFont.Click
        ProcessFont()
    End Sub

    Private Sub ToolButtonAutoFontSizeAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonAutoFontSizeAll.Click
        ProcessAutoFontSize()
    End Sub

    Private Sub ToolButtonFontUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonFontUp.Click
        ProcessFontUp()
    End Sub

    Private Sub ToolButtonFontDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonFontDown.Click
        ProcessFontDown()
    End Sub

    Private Sub ToolButtonFontPlain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonFontPlain.Click
        ProcessFontClear()
    End Sub

    ''' <summary>
    ''' Builds a blank sheet with the count shown in circuitNumBox. A non-numeric count makes CInt
    ''' throw, and the Catch reports it. The name lists and circuit list are kept because Initialize
    ''' gets False. The count is recorded after the panels exist, and ChgPrimaryFont runs last so
    ''' the fresh cells 0 and 1 turn red.
    ''' </summary>
    Public Sub ProcessNew()

        If MsgBox(Me.circuitNumBox.Text + "回路を新規作成しますか?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "新規作成") = MsgBoxResult.Yes Then

            Try
                '初期化処理
                Initialize(False)
                MakeLabelPanels(GetRptNum(CInt(circuitNumBox.Text)))
                '回路数を記録
                SaveCurrentCircuitNum(CInt(circuitNumBox.Text))
                ChgPrimaryFont()

            Catch ex As Exception
                MsgBox("初期化に失敗しました。", MsgBoxStyle.Critical, "エラー")
            End Try

        End If

    End Sub
    ''' <summary>
    ''' 読込
    ''' </summary>
    Public Sub ProcessOpenFile()
        ' Applies the same save prompt as closing. A cancelled save dialog leaves IsChanged True,
        ' and the open stops.
        Dim result As Integer
        If IsChanged = True Then
            result = MsgBox(MSG_ISCHANGED, MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNoCancel, "確認")

            Select Case result
                Case MsgBoxResult.No
                    '処理継続
                Case MsgBoxResult.Yes
                    '上書き保存
                    ProcessSaveAs()
                    If IsChanged = True Then
                        Exit Sub
                    End If
                Case Else
                    Exit Sub
            End Select
        End If

        ' Any open editor is written back and removed first, so no text box is left sitting over a
        ' cell that the load replaces.
        If (selectedTextBox IsNot Nothing) Then
            ProcessEditSelectedLabel()
        End If

        '読込準備
        Me.OpenFileDialog.Filter = "*." + Constants.EXTENSION + "|*." + Constants.EXTENSION
        Me.OpenFileDialog.Title = "開くファイルを選択してください"

        If OpenFileDialog.ShowDialog() = DialogResult.OK Then

            '選択されたファイル名を取得
            Dim fileName As String = OpenFileDialog.FileName

            Dim fileStream As Stream
            fileStream = OpenFileDialog.OpenFile()

            If (fileStream IsNot Nothing) Then
                '読込開始
                Using fileStream
                    '仮処理回路数チェック
                    Using sr As New StreamReader(fileStream, Encoding.Default)
                        ' The first pass only counts lines, so the file can be rejected before any
                        ' cell is touched.
                        Dim lineCount As Integer = 0

                        While sr.Peek <> -1
                            sr.ReadLine()
                            lineCount += 1
                        End While

                        '2行でひとつの回路
                        If lineCount > (maxCircuitNum + NUM_OF_PRIMARY) * 2 Then
                            MsgBox("回路が最大数を超えています。", MsgBoxStyle.Critical, "入力ファイルエラー")
                            Return
                        End If

                        ' A panel holds two cells, which makes four lines, so a count not
                        ' divisible by 4 cannot fill whole panels.
                        If (lineCount Mod 4 <> 0) Then
                            MsgBox("読み込んだファイルは使用できません。", MsgBoxStyle.Critical, "入力ファイルエラー")
                            Return
                        End If

                        ' For example, 32 lines give 32 \ 2 - 2 = 14 circuits. That count must
                        ' appear in circuitList, or the file is refused.
                        Dim circuitNum As Integer = lineCount \ 2 - NUM_OF_PRIMARY
                        Dim isValidNum As Boolean = False
                        For i As Integer = 0 To circuitList.Count - 1
                            If (circuitList(i).circuitNum = circuitNum) Then
                                isValidNum = True
                                Exit For
                            End If
                        Next

                        If (isValidNum = False) Then
                            MsgBox("読み込んだ回路数では作成できません。", MsgBoxStyle.Critical, "入力ファイルエラー")
                            Return
                        End If

                    End Using

                    ' The file is opened again by name because disposing the first reader also
                    ' closed the dialog's stream.
                    Using sr As New StreamReader(fileName, Encoding.Default)

                        Dim cnt As Integer = 0
                        Dim i As Integer = 0
                        Dim lineItems() As String

                        ' AutoScroll is turned off while panels may be added and turned back on
                        ' after the last line.
                        LabelEditPanel.AutoScroll = False
                        While sr.Peek <> -1

                            'ファイルを一行ずつ読み込む
                            lineItems = Split(sr.ReadLine(), vbTab)
                            '必要なコントロールを生成,設定
                            i += 1
                            ' Odd lines (i = 1, 3, ...) fill number cells and even lines fill name
                            ' cells. cnt moves on only after a name line, so both lines of a pair
                            ' go to the same index.
                            Select Case i Mod 2
                                Case 1
                                    ' When the sheet on screen has too few cells, a panel is added
                                    ' at the end. MakeLabelPanel appends two cells to each list,
                                    ' so indexes cnt and cnt + 1 then exist. For example, an
                                    ' 8-panel sheet opening a 20-circuit file gains panel 8 when
                                    ' cnt reaches 16.
                                    If labelList.Count - 1 < cnt Then
                                        LabelEditPanel.Controls.Add(MakeLabelPanel(LabelEditPanel.Controls.Count))
                                    End If

                                    labelNumList.Item(cnt).Text = lineItems(0)

                                    Try
                                        ' Fields after the text are the font name, size in points,
                                        ' style, color name and alignment. A missing field or one
                                        ' that will not convert sends the cell to the defaults in
                                        ' the Catch, instead of stopping the load.
                                        labelNumList.Item(cnt).Font = New System.Drawing.Font(lineItems(1), CType(lineItems(2), Single), CType(lineItems(3), FontStyle))
                                        labelNumList.Item(cnt).ForeColor = System.Drawing.Color.FromName(lineItems(4))
                                        labelNumList.Item(cnt).TextAlign = CType(lineItems(5), ContentAlignment)
                                    Catch ex As Exception
                                        ' Fallback: the sheet's own font and color, centered.
                                        ' Cells 0 and 1 get red, to match the look ChgPrimaryFont
                                        ' gives primary feed cells.
                                        Dim fName As String = LabelEditPanel.Font.Name
                                        Dim fSize As Single = LabelEditPanel.Font.SizeInPoints
                                        Dim fStyle As FontStyle = LabelEditPanel.Font.Style
                                        Dim fColor As String = LabelEditPanel.ForeColor.Name
                                        Dim fAlign As ContentAlignment = ContentAlignment.MiddleCenter

                                        If (cnt < NUM_OF_PRIMARY) Then
                                            fColor = "Red"
                                        End If

                                        labelNumList.Item(cnt).Font = New System.Drawing.Font(fName, fSize, fStyle)
                                        labelNumList.Item(cnt).ForeColor = System.Drawing.Color.FromName(fColor)
                                        labelNumList.Item(cnt).TextAlign = fAlign

                                    End Try

                                Case 0
                                    ' Name lines carry "<br />" where the cell had a line break,
                                    ' and it is turned back into vbCrLf here.
                                    labelList.Item(cnt).Text = Replace(lineItems(0), "<br />", vbCrLf)
                                    Try
                                        labelList.Item(cnt).Font = New System.Drawing.Font(lineItems(1), CType(lineItems(2), Single), CType(lineItems(3), FontStyle))
                                        labelList.Item(cnt).ForeColor = System.Drawing.Color.FromName(lineItems(4))
                                        labelList.Item(cnt).TextAlign = CType(lineItems(5), ContentAlignment)

                                    Catch ex As Exception
                                        Dim fName As String = LabelEditPanel.Font.Name
                                        Dim fSize As Single = LabelEditPanel.Font.SizeInPoints
                                        Dim fStyle As FontStyle = LabelEditPanel.Font.Style
                                        Dim fColor As String = LabelEditPanel.ForeColor.Name
                                        Dim fAlign As ContentAlignment = ContentAlignment.MiddleCenter

                                        If (cnt < NUM_OF_PRIMARY) Then
                                            fColor = "Red"
                                        End If

                                        labelList.Item(cnt).Font = New System.Drawing.Font(fName, fSize, fStyle)
                                        labelList.Item(cnt).ForeColor = System.Drawing.Color.FromName(fColor)
                                        labelList.Item(cnt).TextAlign = fAlign

                                    End Try

                                    ' The count is recorded after each pair, so the last pair
                                    ' leaves the file's count; 16 pairs give 16 - 2 = 14. Each
                                    ' call also sets whether the paper panel is shown.
                                    cnt = cnt + 1
                                    SaveCurrentCircuitNum(cnt - NUM_OF_PRIMARY)

                            End Select
                        End While
                        LabelEditPanel.AutoScroll = True
                    End Using
                End Using

                '読込データの表示
                '現在のファイル名設定
                Me.currentFileName = OpenFileDialog.FileName
                ' Only the file name goes into the title, not its folder.
                Me.Text = TITLE_TEXT + " - " + Path.GetFileName(Me.currentFileName)

                'ロード後の回路数を反映
                Me.circuitNumBox.Text = CStr(Me.currentCircuitNum)

                '未保存状態をクリア
                Me.IsChanged = False

                DispFontInfo()

                ' Compares what the combo box now shows with the loaded count, and warns when they
                ' differ.
                If (Not Me.circuitNumBox.Text = CStr(Me.currentCircuitNum)) Then
                    '回路数が矛盾している場合は警告を表示
                    MsgBox("ファイルに含まれる回路数が無効です。" + vbCrLf + "回路数を設定し直してください。", MsgBoxStyle.Critical, "回路数エラー")
                End If

                ' When the file is shorter than the sheet on screen, the extra panels and their
                ' cells are removed from the end. For example, a 20-circuit sheet (11 panels) that
                ' opens a 14-circuit file (8 panels) loses panels 8–10 and cells 16–21.
                ' Removing a panel does not dispose it, nor its frame bitmap, so both are disposed
                ' here.
                While GetRptNum(Me.currentCircuitNum) < LabelEditPanel.Controls.Count
                    Dim removedPanel As Control = LabelEditPanel.Controls(LabelEditPanel.Controls.Count - 1)
                    LabelEditPanel.Controls.RemoveAt(LabelEditPanel.Controls.Count - 1)
                    removedPanel.BackgroundImage.Dispose()
                    removedPanel.Dispose()
                End While
                ' Panels are cut back first because these loops size the lists from the panel
                ' count, which keeps two cells per remaining panel.
                While LabelEditPanel.Controls.Count * 2 < labelList.Count
                    labelList.RemoveAt(labelList.Count - 1)
                End While
                While LabelEditPanel.Controls.Count * 2 < labelNumList.Count
                    labelNumList.RemoveAt(labelNumList.Count - 1)
                End While

                '選択中のラベルを解除
                Me.selectedLabel = Nothing

                ' The selection was cleared, so the status bar is hidden again and the sheet is
                ' repainted without a highlighted cell.
                DispFontInfo()
                Me.Refresh()
            End If
        End If
    End Sub
    ''' <summary>
    ''' 保存
    ''' </summary>
    Public Sub ProcessSave()
        ' A file name that is empty, as after Initialize, or that no longer exists on disk sends
        ' the save to the Save As dialog.
        If Me.currentFileName IsNot Nothing AndAlso File.Exists(currentFileName) Then
            ' Overwrites the file in shift_jis with the same text that ProcessSaveAs writes.
            Using writer As New StreamWriter(currentFileName, False, Encoding.GetEncoding("shift_jis"))
                writer.Write(MakeSaveText())
                writer.Close()
            End Using

            '未保存状態をクリア
            Me.IsChanged = False

        Else
            ProcessSaveAs()
        End If

    End Sub
    ''' <summary>
    ''' タイトルをつけて保存
    ''' </summary>
    Public Sub ProcessSaveAs()

        ' The file name, unsaved flag and title change only when the dialog returns OK, which
        ' ProcessOpenFile and the closing prompt rely on to detect a cancel.
        Me.SaveFileDialog.Filter = "*." + Constants.EXTENSION + "|*." + Constants.EXTENSION
        Me.SaveFileDialog.Title = "名前をつけて保存"

        If Me.SaveFileDialog.ShowDialog() = DialogResult.OK Then

            Dim fileStream As Stream
            fileStream = SaveFileDialog.OpenFile()

            If (fileStream IsNot Nothing) Then

                Using fileStream
                    Using writer As New StreamWriter(fileStream, Encoding.GetEncoding("shift_jis"))
                        writer.Write(MakeSaveText())
                        writer.Close()
                    End Using
                End Using
            End If

            '現在のファイル名を記録
            Me.currentFileName = SaveFileDialog.FileName

            '未保存状態をクリア
            Me.IsChanged = False

            Me.Text = TITLE_TEXT + " - " + Path.GetFileName(Me.currentFileName)
        End If
    End Sub

    ''' <summary>
    ''' 印刷処理
    ''' </summary>
    Public Sub ProcessPrint()
        ' Printing is always landscape. A3 is used only when the paper panel is shown (circuit
        ' type 3) and A3 is chosen; in every other case A4. PaperSize takes hundredths of an inch.
        Dim printDialog As New PrintDialog()

        PrintDocument.DefaultPageSettings.Landscape = True
        If (pnlPaper.Visible = True AndAlso rdoA3.Checked = True) Then
            PrintDocument.DefaultPageSettings.PaperSize = New PaperSize("A3", 1169, 1654)
        Else
            PrintDocument.DefaultPageSettings.PaperSize = New PaperSize("A4", 827, 1169)
        End If

        printDialog.Document = PrintDocument
        ' Nothing prints unless the print dialog returns OK.
        If printDialog.ShowDialog() = DialogResult.OK Then
            ' A print preview may have left its preview controller on the document.
            PrintDocument.PrintController = New StandardPrintController()
            PrintDocument.Print()
        End If

    End Sub
    ''' <summary>
    ''' 印刷プレビュー処理
    ''' </summary>
    Public Sub ProcessPrintPreview()
        ' The custom preview is owned by this form and maximized. An OK result carries on into the
        ' normal print dialog, so paper settings are worked out again there.
        Dim dialog As New CustomPrintPreview

        '親フォームを設定
        dialog.Owner = Me

        '用紙向き 横
        PrintDocument.DefaultPageSettings.Landscape = True
        If (pnlPaper.Visible = True AndAlso rdoA3.Checked = True) Then
            PrintDocument.DefaultPageSettings.PaperSize = New PaperSize("A3", 1169, 1654)
        Else
            PrintDocument.DefaultPageSettings.PaperSize = New PaperSize("A4", 827, 1169)
        End If

        'ウィンドウサイズを最大化
        dialog.WindowState = FormWindowState.Maximized
        dialog.PrintPreviewControl.Document = PrintDocument

        If dialog.ShowDialog() = DialogResult.OK Then
            ProcessPrint()
        End If

    End Sub

    ''' <summary>
    ''' 印刷プレビュー処理
    ''' </summary>
    Public Sub ProcessPrintPreviewOri()
        '用紙向き 横
        PrintDocument.DefaultPageSettings.Landscape = True
        ' Same page setup as ProcessPrintPreview, but it shows the designer's preview dialog and
        ' does not go on to print.
        If (pnlPaper.Visible = True AndAlso rdoA3.Checked = True) Then
            PrintDocument.DefaultPageSettings.PaperSize = New PaperSize("A3", 1169, 1654)
        Else
            PrintDocument.DefaultPageSettings.PaperSize = New PaperSize("A4", 827, 1169)
        End If

        'ウィンドウサイズを最大化
        PrintPreviewDialog.WindowState = FormWindowState.Maximized

        PrintPreviewDialog.Document = PrintDocument
        PrintPreviewDialog.ShowDialog()

    End Sub

    ''' <summary>
    ''' Closing runs MainForm_FormClosing, so the unsaved or quit prompt still applies.
    ''' </summary>
    Public Sub ProcessExit()
        Me.Close()
    End Sub

#End Region

#Region "編集イベント"
    ''' <summary>
    ''' 切り取り
    ''' </summary>
    Public Sub ProcessCut()
        '切り取り
        ProcessCopy()
        ' Cut is copy followed by delete. Both need a selected cell with no editor open, so it
        ' does nothing otherwise.
        ProcessDelete()

    End Sub
    ''' <summary>
    ''' コピー
    ''' </summary>
    Public Sub ProcessCopy()
        ' The copy goes into a private Label, not the system clipboard, so it can be pasted only
        ' within this form.
        If (selectedLabel IsNot Nothing AndAlso selectedTextBox Is Nothing) Then
            '選択されたラベルをコピー
            Dim newLabel As New Label()

            newLabel.Text = selectedLabel.Text
            ' The Font object itself is assigned, not a new one built from it.
            newLabel.Font = selectedLabel.Font
            newLabel.ForeColor = selectedLabel.ForeColor
            newLabel.TextAlign = selectedLabel.TextAlign

            copyLblObj = newLabel
        End If

    End Sub
    ''' <summary>
    ''' 貼り付け
    ''' </summary>
    Public Sub ProcessPaste()
        ' A paste replaces the selected cell's text and formatting completely; it needs something
        ' copied and no editor open.
        If (selectedLabel IsNot Nothing AndAlso selectedTextBox Is Nothing AndAlso copyLblObj IsNot Nothing) Then
            '選択されたラベルに貼り付け

            selectedLabel.Text = copyLblObj.Text
            selectedLabel.Font = copyLblObj.Font
            selectedLabel.ForeColor = copyLblObj.ForeColor
            selectedLabel.TextAlign = copyLblObj.TextAlign

            '保存要否をONに設定
            IsChanged = True
        End If
    End Sub
    ''' <summary>
    ''' 削除
    ''' </summary>
    Public Sub ProcessDelete()
        ' Deleting resets the cell to the sheet's font in regular style, the sheet's color and
        ' centered text, the same look as a new cell.
        If (selectedLabel IsNot Nothing AndAlso selectedTextBox Is Nothing) Then
            '選択されたラベルを削除

            selectedLabel.Text = ""
            selectedLabel.Font = New System.Drawing.Font(LabelEditPanel.Font, FontStyle.Regular)
            selectedLabel.ForeColor = LabelEditPanel.ForeColor
            selectedLabel.TextAlign = ContentAlignment.MiddleCenter

            '保存要否をONに設定
            IsChanged = True
        End If

    End Sub

    Public Sub ProcessAlignLeft()
        If (selectedLabel IsNot Nothing) Then
            ' Alignment changes the label itself, even while an editor is open over it.
            selectedLabel.TextAlign = ContentAlignment.MiddleLeft
            '保存要否をONに設定
            IsChanged = True

            DispFontInfo()
        End If
    End Sub

    Public Sub ProcessAlignCenter()
        If (selectedLabel IsNot Nothing) Then
            selectedLabel.TextAlign = ContentAlignment.MiddleCenter
            '保存要否をONに設定
            IsChanged = True

            DispFontInfo()
        End If
    End Sub

    Public Sub ProcessAlignRight()
        If (selectedLabel IsNot Nothing) Then
            selectedLabel.TextAlign = ContentAlignment.MiddleRight
            '保存要否をONに設定
            IsChanged = True

            DispFontInfo()
        End If
    End Sub
    ''' <summary>
    ''' 選択されたラベルを編集
    ''' </summary>
    Public Sub ProcessEditSelectedLabel()
        ' Acts as a toggle: with an editor open it writes the text back and closes it, and
        ' otherwise it opens an editor on the selected cell.
        If (Me.selectedTextBox IsNot Nothing) Then
            '選択中のテキストボックスがある場合、そのテキストボックスを閉じる
            selectedLabel.Text = selectedTextBox.Text
            ' The editor was added to the label's parent panel by lblLoadName_DoubleClick, so it
            ' is removed from that panel.
            selectedLabel.Parent.Controls.Remove(selectedTextBox)
            ' Mono leaves the keyboard focus on the removed box, so the sheet takes it.
            LabelEditPanel.Focus()
            selectedTextBox = Nothing
        ElseIf (Me.selectedLabel IsNot Nothing) Then
            '選択中のテキストボックスが無い場合、選択されたラベルをテキストボックスとして展開する
            lblLoadName_DoubleClick(selectedLabel, Nothing)
        Else
            Return
        End If

    End Sub

#End Region

#Region "書式イベント"

    ''' <summary>
    ''' The dialog starts from the cell's current font and color, so OK with no changes keeps them
    ''' as they are.
    ''' </summary>
    Public Sub ProcessFont()
        If (selectedLabel IsNot Nothing) Then
            '現在のセルのフォントをダイアログに設定
            FontDialog.Font = selectedLabel.Font
            FontDialog.Color = selectedLabel.ForeColor
            FontDialog.ShowColor = True

            ' The font and color change only when the dialog is not cancelled, but IsChanged is
            ' set either way.
            If FontDialog.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
                selectedLabel.Font = FontDialog.Font
                selectedLabel.ForeColor = FontDialog.Color
            End If

            '保存要否をONに設定
            IsChanged = True

            DispFontInfo()
        End If
    End Sub

    ''' <summary>
    ''' Scales the selected cell's font to fit its box; see AutoFontSize for the rules.
    ''' </summary>
    Public Sub ProcessAutoFontSize()
        If (selectedLabel IsNot Nothing) Then
            '選択されたテキストに自動フォントサイズ調整
            AutoFontSize(selectedLabel)

            '保存要否をONに設定
            IsChanged = True

            DispFontInfo()
        End If
    End Sub

    ''' <summary>
    ''' Runs the fit over every name cell and then every number cell, including the primary feed
    ''' cells.
    ''' </summary>
    Public Sub ProcessAutoFontSizeAll()
        'すべての欄を自動フォントサイズ調整
        For i As Integer = 0 To labelList.Count - 1
            AutoFontSize(labelList(i))
        Next
        For i As Integer = 0 To labelNumList.Count - 1
            AutoFontSize(labelNumList(i))
        Next

        IsChanged = True
        DispFontInfo()
    End Sub

    ''' <summary>
    ''' The size is rounded to a whole point before adding one, so 9.75 pt becomes 10 and then 11.
    ''' </summary>
    Public Sub ProcessFontUp()
        If (selectedLabel IsNot Nothing) Then
            '選択されたテキストのフォントサイズ拡大
            Dim fSize As Integer = CInt(selectedLabel.Font.SizeInPoints) + 1
            selectedLabel.Font = New System.Drawing.Font(selectedLabel.Font.Name, fSize, selectedLabel.Font.Style)

            '保存要否をONに設定
            IsChanged = True

            DispFontInfo()
        End If
    End Sub

    ''' <summary>
    ''' A size that would fall to 1 pt or below is refused, so the smallest a cell reaches this way
    ''' is 2 pt. For example, 3 pt goes to 2 pt, but 2 pt stays.
    ''' </summary>
    Public Sub ProcessFontDown()
        If (selectedLabel IsNot Nothing) Then
            'フォント選択確認
            Dim fSize As Integer = CInt(selectedLabel.Font.SizeInPoints) - 1
            If fSize > 1 Then
                selectedLabel.Font = New System.Drawing.Font(selectedLabel.Font.Name, fSize, selectedLabel.Font.Style)

                '保存要否をONに設定
                IsChanged = True

                DispFontInfo()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the cell to the sheet defaults; FontClear then recolors the primary feed cells.
    ''' </summary>
    Public Sub ProcessFontClear()
        If (selectedLabel IsNot Nothing) Then
            'フォントクリア処理
            FontClear(selectedLabel)

            '保存要否をONに設定
            IsChanged = True

            DispFontInfo()
        End If
    End Sub

    Public Sub ProcessFontClearAll()
        'すべての欄のフォントクリア
        For i As Integer = 0 To labelList.Count - 1
            FontClear(labelList(i))
        Next
        For i As Integer = 0 To labelNumList.Count - 1
            FontClear(labelNumList(i))
        Next

        IsChanged = True
        DispFontInfo()
    End Sub

#End Region
#Region "ヘルプイベント"
    ''' <summary>
    ''' ヘルプ
    ''' </summary>
    Public Sub ProcessHelp()
        ' Passes the guide's path to Process.Start, which opens it with whatever the system
        ' associates with that file.
        System.Diagnostics.Process.Start(Constants.USERS_GUIDE_FILENAME)
    End Sub
#End Region

#Region "操作パネル"
#Region "リストから選択"

    ''' <summary>
    ''' A double-click on a list entry appends that name to the selected cell, or to the open
    ''' editor.
    ''' </summary>
    Private Sub LoadNameListBoxA_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadNameListBoxA.DoubleClick
        If Me.LoadNameListBoxA.SelectedItem IsNot Nothing Then
            InputDCLoadName(Me.LoadNameListBoxA)
        End If
    End Sub

    Private Sub LoadNameListBoxB_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadNameListBoxB.DoubleClick
        If Me.LoadNameListBoxB.SelectedItem IsNot Nothing Then
            InputDCLoadName(Me.LoadNameListBoxB)
        End If
    End Sub

    Private Sub LoadNameListBoxC_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadNameListBoxC.DoubleClick
        If Me.LoadNameListBoxC.SelectedItem IsNot Nothing Then
            InputDCLoadName(Me.LoadNameListBoxC)
        End If
    End Sub

    ''' <summary>
    ''' Picking an entry copies its name into the matching entry box, so the add and remove buttons
    ''' act on it.
    ''' </summary>
    Private Sub LoadNameListBoxA_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadNameListBoxA.SelectedIndexChanged
        Dim selectedItem As LoadNameListItem = CType(Me.LoadNameListBoxA.SelectedItem, LoadNameListItem)
        If selectedItem IsNot Nothing Then
            Me.txtLoadNameA.Text = selectedItem.Name
        End If
    End Sub

    Private Sub LoadNameListBoxB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadNameListBoxB.SelectedIndexChanged
        Dim selectedItem As LoadNameListItem = CType(Me.LoadNameListBoxB.SelectedItem, LoadNameListItem)
        If selectedItem IsNot Nothing Then
            Me.txtLoadNameB.Text = selectedItem.Name
        End If
    End Sub

    Private Sub LoadNameListBoxC_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadNameListBoxC.SelectedIndexChanged
        Dim selectedItem As LoadNameListItem = CType(Me.LoadNameListBoxC.SelectedItem, LoadNameListItem)
        If selectedItem IsNot Nothing Then
            Me.txtLoadNameC.Text = selectedItem.Name
        End If
    End Sub

#End Region

#Region "手入力"

    Private Sub btnInputLoadNameA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputLoadNameA.Click
        InputLoadName(Me.txtLoadNameA, Me.LoadNameListBoxA)
    End Sub

    Private Sub btnInputLoadNameB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputLoadNameB.Click
        InputLoadName(Me.txtLoadNameB, Me.LoadNameListBoxB)
    End Sub

    Private Sub btnInputLoadNameC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputLoadNameC.Click
        InputLoadName(Me.txtLoadNameC, Me.LoadNameListBoxC)
    End Sub

    ''' <summary>
    ''' 名称入力処理
    ''' </summary>
    ''' <param name="txtLoadName">名称入力用テキストボックス</param>
    ''' <param name="loadNameListBox">名称リスト用リストボックス</param>
    Private Sub InputLoadName(ByVal txtLoadName As TextBox, ByVal loadNameListBox As ListBox)
        ' Blank entries are ignored. When no cell is selected the method returns before touching
        ' the list, so the use counts only grow for names that were placed.
        If (txtLoadName.Text.Trim = "") Then
            Return
        End If
        Dim targetItem As LoadNameListItem
        Dim nameList As List(Of LoadNameListItem) = CType(loadNameListBox.DataSource, List(Of LoadNameListItem))
        ' The open editor wins over the selected label. A name goes on a new line when the target
        ' already has text that does not end in a break, so "Lights" followed by "Outlet" gives
        ' two lines.
        If (selectedTextBox IsNot Nothing) Then
            If (Not selectedTextBox.Text = "") AndAlso (Not selectedTextBox.Text.EndsWith(vbCrLf)) Then
                selectedTextBox.Text += vbCrLf
            End If
            selectedTextBox.Text += txtLoadName.Text
        ElseIf (selectedLabel IsNot Nothing) Then
            If (Not selectedLabel.Text = "") AndAlso (Not selectedLabel.Text.EndsWith(vbCrLf)) Then
                selectedLabel.Text += vbCrLf
            End If
            selectedLabel.Text += txtLoadName.Text

        Else
            Return
        End If

        ' An exact match already in the list gains one use. A new name instead pushes every
        ' existing sort index up by one and enters with count 1 and index 0.
        Dim index As Integer = loadNameListBox.FindStringExact(txtLoadName.Text)

        If (index >= 0) Then
            '既にリスト上にある場合、その要素を移動
            targetItem = CType(loadNameListBox.Items(index), LoadNameListItem)
            targetItem.IncrementUseCount()

        Else
            For Each nameItem As LoadNameListItem In nameList
                nameItem.IncrementSortIndex()
            Next

            targetItem = New LoadNameListItem(txtLoadName.Text, 1, 0)
            nameList.Add(targetItem)
        End If
        ' Sorting happens before rebinding, so the new counts take effect in the displayed order.
        nameList.Sort()

        ' The list box does not see changes made to the plain List, so the data source is cleared
        ' and set again, and the display and value members are restored after it.
        loadNameListBox.SuspendLayout()

        '挿入した要素をフォーカス
        loadNameListBox.DataSource = Nothing
        loadNameListBox.DataSource = nameList
        loadNameListBox.DisplayMember = "Name"
        loadNameListBox.ValueMember = "Name"

        ' The entry is selected again after the rebind, which scrolls to where sorting moved it.
        loadNameListBox.SelectedItem = targetItem
        loadNameListBox.ResumeLayout()

        IsChanged = True
    End Sub
    ''' <summary>
    ''' リストからの名称入力処理
    ''' </summary>
    ''' <param name="loadNameListBox">名称リスト用リストボックス</param>
    Private Sub InputDCLoadName(ByVal loadNameListBox As ListBox)
        ' Works like InputLoadName but takes the name from the list's current selection, which
        ' already exists, so it only raises the use count.
        Dim targetItem As LoadNameListItem
        Dim selectedValue As String
        If loadNameListBox.SelectedItem IsNot Nothing Then
            selectedValue = CType(loadNameListBox.SelectedValue, String)
            Dim nameList As List(Of LoadNameListItem) = CType(loadNameListBox.DataSource, List(Of LoadNameListItem))

            If (selectedTextBox IsNot Nothing) Then
                If (Not selectedTextBox.Text = "") AndAlso (Not selectedTextBox.Text.EndsWith(vbCrLf)) Then
                    selectedTextBox.Text += vbCrLf
                End If
                selectedTextBox.Text += selectedValue
            ElseIf (selectedLabel IsNot Nothing) Then
                If (Not selectedLabel.Text = "") AndAlso (Not selectedLabel.Text.EndsWith(vbCrLf)) Then
                    selectedLabel.Text += vbCrLf
                End If
                selectedLabel.Text += selectedValue
            Else
                Return
            End If

            ' The index is read before sorting and rebinding, while it still points at the chosen
            ' item.
            Dim index As Integer = loadNameListBox.SelectedIndex

            targetItem = CType(loadNameListBox.Items(index), LoadNameListItem)
            targetItem.IncrementUseCount()

            nameList.Sort()

            loadNameListBox.SuspendLayout()

            '選択した要素をフォーカス
            loadNameListBox.DataSource = Nothing
            loadNameListBox.DataSource = nameList
            loadNameListBox.DisplayMember = "Name"
            loadNameListBox.ValueMember = "Name"

            loadNameListBox.SelectedItem = targetItem
            loadNameListBox.ResumeLayout()

            IsChanged = True
        End If
    End Sub
#End Region

#Region "リストから削除"

    Private Sub btnRemoveLoadNameA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveLoadNameA.Click
        RemoveLoadName(Me.txtLoadNameA, Me.LoadNameListBoxA)
    End Sub

    Private Sub btnRemoveLoadNameB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveLoadNameB.Click
        RemoveLoadName(Me.txtLoadNameB, Me.LoadNameListBoxB)
    End Sub

    Private Sub btnRemoveLoadNameC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveLoadNameC.Click
        RemoveLoadName(Me.txtLoadNameC, Me.LoadNameListBoxC)
    End Sub

    ''' <summary>
    ''' 名称削除処理
    ''' </summary>
    ''' <param name="txtLoadName">名称入力用テキストボックス</param>
    ''' <param name="loadNameListBox">名称リスト用リストボックス</param>
    Private Sub RemoveLoadName(ByVal txtLoadName As TextBox, ByVal loadNameListBox As ListBox)
        ' Removes the name typed in the entry box, not the list selection, and only on an exact
        ' match. The confirmation defaults to No.
        If (txtLoadName.Text.Trim = "") Then
            Return
        End If
        If MsgBox("入力されている文字列をリストから削除します。" + vbCrLf + "よろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "確認") = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim targetItem As LoadNameListItem
        Dim nameList As List(Of LoadNameListItem) = CType(loadNameListBox.DataSource, List(Of LoadNameListItem))

        Dim index As Integer = loadNameListBox.FindStringExact(txtLoadName.Text)

        If (index >= 0) Then
            '既にリスト上にある場合、その要素を削除
            targetItem = CType(loadNameListBox.Items(index), LoadNameListItem)
            ' Removal is permanent once the form closes and SaveLoadNameList writes the list back.
            nameList.Remove(targetItem)

            loadNameListBox.SuspendLayout()

            loadNameListBox.DataSource = Nothing
            loadNameListBox.DataSource = nameList
            loadNameListBox.DisplayMember = "Name"
            loadNameListBox.ValueMember = "Name"

            loadNameListBox.ResumeLayout()

        End If

    End Sub
#End Region
#End Region
#Region "回路一覧"

    ''' <summary>
    ''' ラベルパネル構築
    ''' </summary>
    ''' <param name="num">生成するパネル数</param>
    Private Sub MakeLabelPanels(ByVal num As Integer)
        'リストの初期化
        labelList.Clear()
        ' Both lists are emptied before new panels are built, because MakeLabelPanel appends to
        ' them and names each cell by labelList.Count.
        labelNumList.Clear()
        ' Clear does not dispose the panels, nor their frame bitmaps, so both are disposed after it.
        Dim oldPanels(LabelEditPanel.Controls.Count - 1) As Control
        LabelEditPanel.Controls.CopyTo(oldPanels, 0)
        LabelEditPanel.Controls.Clear()
        For Each oldPanel As Control In oldPanels
            oldPanel.BackgroundImage.Dispose()
            oldPanel.Dispose()
        Next

        'ラベルの作成、配置
        For i As Integer = 0 To num - 1

            ' Panels are added in index order, so the control order, list order and screen order
            ' all agree.
            LabelEditPanel.Controls.Add(MakeLabelPanel(i))

        Next

        ' Number cells from index 2 on get 1, 2, 3 and so on, and cells 0 and 1 stay blank. For 14
        ' circuits, indexes 2 to 15 read 1 to 14.
        For i As Integer = NUM_OF_PRIMARY To labelNumList.Count - 1
            labelNumList.Item(i).Text = CStr(i - 1)
        Next

    End Sub
    ''' <summary>
    ''' ラベルパネル生成
    ''' </summary>
    ''' <param name="num">生成する回路位置</param>
    ''' <returns>生成したパネル</returns>
    Private Function MakeLabelPanel(ByVal num As Integer) As Panel
        ' Builds one panel with its four cells and adds them to the lists in the fixed order top
        ' name, top number, bottom name, bottom number, which keeps the index pairing used by
        ' saving, loading and printing.
        Dim panel As New Panel()
        Dim labelText As Label
        Dim myAssembly As [Assembly] = [Assembly].GetExecutingAssembly()
        ' Each panel gets its own frame bitmap from the embedded resource, which is why removing a
        ' panel also disposes its BackgroundImage.
        Dim bmp As New Bitmap(myAssembly.GetManifestResourceStream("LabelPrint.label.png"))

        'パネル
        panel.Size = New Size(73, 243)
        ' Panels are 73 px wide but placed every 72 px, so neighbors overlap by one pixel. Panel
        ' 3, for example, starts at x = 72 * 3 + 10 = 226.
        panel.Location = New System.Drawing.Point(72 * num + 10, 10)
        panel.BackgroundImage = bmp
        panel.BackgroundImageLayout = ImageLayout.None
        ' The attached Paint handler is empty, so the panel shows only its background bitmap and
        ' child cells.
        AddHandler panel.Paint, AddressOf LabelPanel_Paint

        '1行目 事業名号
        labelText = New Label()
        labelText.AutoSize = False
        labelText.Size = New Size(69, 80)
        labelText.Location = New System.Drawing.Point(2, 12)
        labelText.TextAlign = ContentAlignment.MiddleCenter
        ' The name is the cell's index in labelList, which labelForcusMove reads back to move
        ' between cells. Number cells get no name.
        labelText.Name = CStr(labelList.Count)
        labelText.TabStop = True
        AddHandler labelText.Click, AddressOf lblLoadName_Click
        AddHandler labelText.DoubleClick, AddressOf lblLoadName_DoubleClick
        AddHandler labelText.Paint, AddressOf lblLoadName_Paint
        panel.Controls.Add(labelText)
        labelList.Add(labelText)

        '1行目 負荷番号表示
        labelText = New Label()
        labelText.AutoSize = False
        labelText.Size = New Size(20, 18)
        ' The top number cell sits just under the top name cell on the left, and the bottom one
        ' sits further down on the right.
        labelText.Location = New System.Drawing.Point(3, 91)
        labelText.TextAlign = ContentAlignment.MiddleCenter
        AddHandler labelText.Click, AddressOf lblLoadName_Click
        AddHandler labelText.DoubleClick, AddressOf lblLoadName_DoubleClick
        AddHandler labelText.Paint, AddressOf lblLoadName_Paint
        panel.Controls.Add(labelText)
        labelNumList.Add(labelText)

        '2行目 事業名表示
        labelText = New Label()
        labelText.AutoSize = False
        labelText.Size = New Size(69, 80)
        labelText.Location = New System.Drawing.Point(2, 123)
        labelText.TextAlign = ContentAlignment.MiddleCenter
        labelText.Name = CStr(labelList.Count)
        labelText.TabStop = True
        AddHandler labelText.Click, AddressOf lblLoadName_Click
        AddHandler labelText.DoubleClick, AddressOf lblLoadName_DoubleClick
        AddHandler labelText.Paint, AddressOf lblLoadName_Paint
        panel.Controls.Add(labelText)
        labelList.Add(labelText)

        '2行目 負荷番号表示
        labelText = New Label()
        labelText.AutoSize = False
        labelText.Size = New Size(20, 18)
        labelText.Location = New System.Drawing.Point(50, 106)
        labelText.TextAlign = ContentAlignment.MiddleCenter
        AddHandler labelText.Click, AddressOf lblLoadName_Click
        AddHandler labelText.DoubleClick, AddressOf lblLoadName_DoubleClick
        AddHandler labelText.Paint, AddressOf lblLoadName_Paint
        panel.Controls.Add(labelText)
        labelNumList.Add(labelText)

        ' Only panel 0 gets the caption. It is not added to either list, so it is neither saved
        ' nor printed.
        If num = 0 Then
            Dim labelText2 As New Label()
            labelText2.Location = New System.Drawing.Point(0, 220)
            labelText2.Size = New Size(72, 20)
            labelText2.Text = "一次送り回路"
            labelText2.BorderStyle = BorderStyle.FixedSingle
            labelText2.TextAlign = ContentAlignment.MiddleCenter
            labelText2.Font = New System.Drawing.Font("MS UI Gothic", 8.0!)
            labelText2.ForeColor = System.Drawing.Color.Black

            panel.Controls.Add(labelText2)
        End If

        Return panel
    End Function

#End Region

#Region "ラベルエリアイベント"

    ''' <summary>
    ''' Clicking a cell writes back and closes any open editor on the previous cell, then makes the
    ''' clicked cell the selection.
    ''' </summary>
    Private Sub lblLoadName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If selectedLabel IsNot Nothing AndAlso selectedTextBox IsNot Nothing Then
            '選択されたテキストボックスの内容を確定
            selectedLabel.Text = selectedTextBox.Text
            selectedLabel.Parent.Controls.Remove(selectedTextBox)
            ' Mono leaves the keyboard focus on the removed box, so the sheet takes it.
            LabelEditPanel.Focus()
        End If
        selectedTextBox = Nothing
        selectedLabel = CType(sender, Label)
        selectedLabelPanel = CType(selectedLabel.Parent, Panel)
        ' Blue is used for the selected cell's border when labelEditing is True, and light blue
        ' otherwise; it is set to True here.
        labelEditing = True
        DispFontInfo()
        ' A full refresh makes every cell repaint, so the old selection loses its highlighted
        ' border. Mono's does not reach the cells, so each panel is refreshed as well.
        Me.Refresh()
        For Each labelPanel As Control In LabelEditPanel.Controls
            labelPanel.Refresh()
        Next
    End Sub

    ''' <summary>
    ''' ダブルクリック入力
    ''' </summary>
    Private Sub lblLoadName_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' A double-click arrives after the Click, so the clicked cell is already selectedLabel.
        ' ProcessEditSelectedLabel also calls this directly with e as Nothing.
        Dim selected As Label = CType(sender, Label)

        Me.SuspendLayout()

        selectedTextBox = New TextBox()

        selectedTextBox.AppendText(selected.Text)
        selectedTextBox.Font = selected.Font
        selectedTextBox.ForeColor = selected.ForeColor
        selectedTextBox.Multiline = True
        ' The box is inset one pixel on each side so the cell's border stays visible around it.
        selectedTextBox.Location = New System.Drawing.Point(selected.Location.X + 1, selected.Location.Y + 1)
        selectedTextBox.Size = New Size(selected.Size.Width - 2, selected.Size.Height - 2)

        selected.Parent.Controls.Add(selectedTextBox)
        ' The box is focused and brought to the front so typing goes into it rather than the cell
        ' beneath. IsChanged is set on opening, even if nothing is typed.
        selectedTextBox.Focus()
        selectedTextBox.BringToFront()

        DispFontInfo()

        Me.ResumeLayout()
        '保存要否をONに設定
        IsChanged = True

    End Sub

    ''' <summary>
    ''' Every cell draws its own border: 2 px solid in blue or light blue when selected, and
    ''' otherwise 1 px dashed black.
    ''' </summary>
    Private Sub lblLoadName_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim target As Label = CType(sender, Label)

        Dim BorderColor As System.Drawing.Color
        Dim lineWidth As Integer
        Dim lineStyle As ButtonBorderStyle = ButtonBorderStyle.Solid
        If (selectedLabel Is target) Then
            If (labelEditing) Then
                BorderColor = System.Drawing.Color.Blue
            Else
                BorderColor = System.Drawing.Color.LightBlue
            End If
            lineWidth = 2
        Else
            BorderColor = System.Drawing.Color.Black
            lineWidth = 1
            lineStyle = ButtonBorderStyle.Dashed
        End If

        ControlPaint.DrawBorder(e.Graphics, target.DisplayRectangle, BorderColor, lineWidth, lineStyle, BorderColor, lineWidth, lineStyle, _
                                BorderColor, lineWidth, lineStyle, BorderColor, lineWidth, lineStyle)
    End Sub

    Private Sub LabelPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

#End Region

#Region "保存/読込関数"
    ''' <summary>
    ''' 保存データ生成
    ''' </summary>
    ''' <returns>生成したデータ</returns>
    Private Function MakeSaveText() As String

        ' Each cell index gives two lines, the number cell and then the name cell, the order
        ' ProcessOpenFile reads back. Line breaks in cell text become "<br />" so that each cell
        ' stays on one line.
        Dim sb As New StringBuilder()

        'タブ区切りテキストの生成 二段ずつ
        For i As Integer = 0 To labelList.Count - 1
            sb.Append(Replace(labelNumList(i).Text, vbCrLf, "<br />"))
            sb.Append(vbTab)
            sb.Append(labelNumList(i).Font.Name)
            sb.Append(vbTab)
            sb.Append(labelNumList(i).Font.SizeInPoints)
            sb.Append(vbTab)
            sb.Append(labelNumList(i).Font.Style)
            sb.Append(vbTab)
            sb.Append(labelNumList(i).ForeColor.Name)
            sb.Append(vbTab)
            sb.Append(labelNumList(i).TextAlign)
            sb.AppendLine()

            sb.Append(Replace(labelList(i).Text, vbCrLf, "<br />"))
            sb.Append(vbTab)
            sb.Append(labelList(i).Font.Name)
            sb.Append(vbTab)
            sb.Append(labelList(i).Font.SizeInPoints)
            sb.Append(vbTab)
            sb.Append(labelList(i).Font.Style)
            sb.Append(vbTab)
            sb.Append(labelList(i).ForeColor.Name)
            sb.Append(vbTab)
            sb.Append(labelList(i).TextAlign)
            sb.AppendLine()
        Next

        Return sb.ToString

    End Function

    ''' <summary>
    ''' ラベルパネルの必要数を取得
    ''' </summary>
    Private Function GetRptNum(ByVal circuitNum As Integer) As Integer

        ' This gives the number of panels for a circuit count: two cells per panel, plus room for
        ' the two primary feed cells. For example, 14 circuits give (14 + 2) / 2 = 8 panels with
        ' 16 cells, and an odd count rounds up: 15 circuits give 9. The result is a panel count,
        ' not a cell count.
        Return CInt(Math.Ceiling((circuitNum + NUM_OF_PRIMARY) / 2))

    End Function

#End Region

#Region "その他"
    ''' <summary>
    ''' 一次送り回路の色設定
    ''' </summary>
    Private Sub ChgPrimaryFont()
        '一次送り回路の色を設定
        For i As Integer = 0 To NUM_OF_PRIMARY - 1
            labelList(i).ForeColor = System.Drawing.Color.Red
            labelNumList(i).ForeColor = System.Drawing.Color.Red

        Next
    End Sub

#End Region

#Region "回路番号設定"

    ''' <summary>
    ''' Renumbers the number cells from index 2 on, starting at the value in txt2nd and rising by
    ''' one. When some cell is blank, the user picks between filled cells only (Yes), all cells (No)
    ''' or nothing (Cancel).
    ''' </summary>
    Private Sub btnSet2nd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet2nd.Click
        Dim res As Integer
        ' The pattern matches any non-digit, and empty text is refused separately, so only plain
        ' digit strings reach CInt.
        If Regex.IsMatch(Me.txt2nd.Text, "[^0-9]+") OrElse
           Me.txt2nd.TextLength = 0 Then
            MsgBox("数字以外の文字は入力できません。", MsgBoxStyle.Exclamation, "エラー")
            Return
        End If
        Dim circuitNum As Integer = CInt(Me.txt2nd.Text)
        ' The scan stops at the first blank cell; only whether a blank exists matters.
        Dim isClear As Boolean = False

        '空欄無し判定
        For i As Integer = NUM_OF_PRIMARY To labelNumList.Count - 1
            If labelNumList(i).Text = "" Then
                isClear = True
                Exit For
            End If
        Next

        If isClear Then
            res = MsgBox("入力済みの回路番号のみ設定しますか?" + vbCrLf +
                         "[はい]:" + vbTab + "入力済みのみ" + vbCrLf +
                         "[いいえ]:" + vbTab + "すべて",
                         MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel,
                         "回路番号設定")

            Select Case res
                ' Blank cells keep their blank and take no number. For example, starting at 5,
                ' cells "3", "", "7" become "5", "", "6".
                Case MsgBoxResult.Yes
                    For i As Integer = NUM_OF_PRIMARY To labelNumList.Count - 1
                        If labelNumList(i).Text <> "" Then
                            labelNumList(i).Text = CStr(circuitNum)
                            circuitNum = circuitNum + 1
                        End If
                    Next
                    IsChanged = True
                Case MsgBoxResult.No
                    For i As Integer = NUM_OF_PRIMARY To labelNumList.Count - 1
                        labelNumList(i).Text = CStr(circuitNum)
                        circuitNum = circuitNum + 1

                    Next
                    IsChanged = True
                Case Else
                    Return
            End Select
        Else
            res = MsgBox("回路番号を設定しますか?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "回路番号設定")

            If (res <> MsgBoxResult.Yes) Then
                Exit Sub
            End If
            For i As Integer = NUM_OF_PRIMARY To labelNumList.Count - 1
                labelNumList(i).Text = CStr(circuitNum)
                circuitNum = circuitNum + 1
            Next
            IsChanged = True
        End If

    End Sub
    ''' <summary>
    ''' Renumbers only the filled number cells after one confirmation, without the three-way
    ''' question.
    ''' </summary>
    Private Sub btnSet2ndPart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet2ndPart.Click
        Dim res As Integer
        If Regex.IsMatch(Me.txt2nd.Text, "[^0-9]+") OrElse
           Me.txt2nd.TextLength = 0 Then
            MsgBox("数字以外の文字は入力できません。", MsgBoxStyle.Exclamation, "エラー")
            Return
        End If
        Dim circuitNum As Integer = CInt(Me.txt2nd.Text)

        res = MsgBox("回路番号を再設定しますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "回路番号設定(入力済み番号のみ)")
        If (res = MsgBoxResult.Yes) Then
            For i As Integer = NUM_OF_PRIMARY To labelNumList.Count - 1
                If labelNumList(i).Text <> "" Then
                    labelNumList(i).Text = CStr(circuitNum)
                    circuitNum = circuitNum + 1
                End If
            Next

            IsChanged = True
        End If
    End Sub
    ''' <summary>
    ''' Renumbers every number cell from index 2, blanks included, after one confirmation.
    ''' </summary>
    Private Sub btnSet2ndAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet2ndAll.Click
        Dim res As Integer
        If Regex.IsMatch(Me.txt2nd.Text, "[^0-9]+") OrElse
           Me.txt2nd.TextLength = 0 Then
            MsgBox("数字以外の文字は入力できません。", MsgBoxStyle.Exclamation, "エラー")
            Return
        End If
        Dim circuitNum As Integer = CInt(Me.txt2nd.Text)

        res = MsgBox("回路番号を再設定しますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "回路番号設定")
        If (res = MsgBoxResult.Yes) Then
            For i As Integer = NUM_OF_PRIMARY To labelNumList.Count - 1
                labelNumList(i).Text = CStr(circuitNum)
                circuitNum = circuitNum + 1
            Next

            IsChanged = True
        End If
    End Sub
#End Region


#Region "新規作成"

    Private Sub btnCreateNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateNew.Click
        ProcessNew()
    End Sub

#End Region
#Region "回路数設定"

    ''' <summary>
    ''' Changes the sheet to the count in circuitNumBox. The difference is measured in panels, not
    ''' circuits: going from 14 to 15 is 8 to 9 panels and adds one, while going from 15 to 16 stays
    ''' at 9 panels and changes only the recorded count.
    ''' </summary>
    Private Sub btnSetCircuitNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCircuitNum.Click
        '回路数設定

        Dim circuitNumDelta As Integer
        Dim afterCircuitNum As Integer = GetRptNum(CInt(Me.circuitNumBox.Text))
        Dim beforeCircuitNum As Integer = GetRptNum(Me.currentCircuitNum)

        circuitNumDelta = afterCircuitNum - beforeCircuitNum

        If (selectedTextBox IsNot Nothing) Then
            ProcessEditSelectedLabel()
        End If

        If (circuitNumDelta < 0) Then
            'パネルの削除
            ' Removing a panel does not dispose it, nor its frame bitmap, so both are disposed here.
            While (afterCircuitNum < Me.LabelEditPanel.Controls.Count)
                Dim removedPanel As Control = LabelEditPanel.Controls(LabelEditPanel.Controls.Count - 1)
                Me.LabelEditPanel.Controls.RemoveAt(LabelEditPanel.Controls.Count - 1)
                removedPanel.BackgroundImage.Dispose()
                removedPanel.Dispose()
            End While
            ' The cell lists are cut to two entries per remaining panel so they keep matching the
            ' panels.
            While (labelList.Count > afterCircuitNum * 2)
                labelList.RemoveAt(labelList.Count - 1)
            End While
            While (labelNumList.Count > afterCircuitNum * 2)
                labelNumList.RemoveAt(labelNumList.Count - 1)
            End While
            ' The selection is cleared because it may point at a removed cell. Mono's refresh of
            ' the form does not reach the cells, so each panel is refreshed as well.
            Me.selectedLabel = Nothing
            DispFontInfo()
            Me.Refresh()
            For Each labelPanel As Control In LabelEditPanel.Controls
                labelPanel.Refresh()
            Next
        ElseIf (circuitNumDelta > 0) Then
            '自動スクロールを一旦無効化(要素生成で処理が重くなるため)
            LabelEditPanel.AutoScroll = False

            'パネルの生成
            For i As Integer = beforeCircuitNum To afterCircuitNum - 1
                ' New panels are numbered from the old panel count, so they go after the existing
                ' ones in position and in the lists.
                LabelEditPanel.Controls.Add(MakeLabelPanel(i))
            Next

            LabelEditPanel.AutoScroll = True

            '2次送り番号生成

            Dim rptNum As Integer = 0
            ' Finds the last numeric number cell before the new ones, scanning back to index 2.
            ' Cells that do not convert are skipped, and if none converts rptNum stays 0.
            For i As Integer = beforeCircuitNum * 2 - 1 To NUM_OF_PRIMARY Step -1
                Try
                    rptNum = CInt(labelNumList(i).Text)
                Catch ex As Exception
                    '数値化に失敗した場合は何もしない
                End Try
                If (rptNum > 0) Then
                    Exit For
                End If
            Next
            Dim seqNo As Integer = 1
            ' New cells continue from that number. For example, if cell 15 reads 14 and one panel
            ' is added, cells 16 and 17 get 15 and 16.
            For i As Integer = beforeCircuitNum * 2 To afterCircuitNum * 2 - 1
                labelNumList(i).Text = CStr(rptNum + seqNo)
                seqNo = seqNo + 1
            Next

        End If

        ' The count is recorded even when no panels changed, which also updates whether the paper
        ' panel is shown.
        SaveCurrentCircuitNum(CInt(Me.circuitNumBox.Text))
        IsChanged = True

    End Sub

#End Region

#Region "自動フォントサイズ調整"
    ''' <summary>
    ''' フォントサイズ自動調整
    ''' </summary>
    Private Sub AutoFontSize(ByVal obj As Label)
        '上限サイズ
        Const MIN_FSIZE As Integer = 1
        ' The fit is capped at 8 pt and floored at 1 pt, with 5 px of margin taken off the cell's
        ' width and height. Empty cells are left alone.
        Const MAX_FSIZE As Integer = 8
        Const MARGIN As Integer = 5
        If obj.Text.Length = 0 Then
            Exit Sub
        End If

        '現在のフォントサイズを取得
        Dim gr As System.Drawing.Graphics = obj.CreateGraphics()
        Dim reSize As System.Drawing.SizeF = gr.MeasureString(obj.Text, obj.Font)
        gr.Dispose()

        '拡大率を求める
        Dim indexW As Single
        Dim indexH As Single
        Dim index As Single
        ' The scale is the smaller of the width and height ratios, and the result is truncated to
        ' whole points. For example, a 69 x 80 cell with text measuring 90 x 15 at 9 pt gives 64 /
        ' 90 = 0.71 and 75 / 15 = 5, so 9 * 0.71 = 6.4 and the font becomes 6 pt.
        indexW = (obj.Width - MARGIN) / reSize.Width
        indexH = (obj.Height - MARGIN) / reSize.Height

        If indexW > indexH Then
            index = indexH

        Else
            index = indexW

        End If

        'フォントサイズを拡大率にあわせて設定（上限あり）
        Dim fOld As Font = obj.Font
        Dim fsize As Single = fOld.SizeInPoints * index

        If fsize < MIN_FSIZE Then
            fsize = MIN_FSIZE
        ElseIf fsize > MAX_FSIZE Then
            fsize = MAX_FSIZE

        End If

        obj.Font = New System.Drawing.Font(fOld.Name, Int(fsize), fOld.Style)

    End Sub
#End Region

#Region "フォント初期化"
    ''' <summary>
    ''' フォント初期化
    ''' </summary>
    Private Sub FontClear(ByVal obj As Label)
        'デフォルト値に置き換え

        Dim fName As String = LabelEditPanel.Font.Name
        ' Defaults come from LabelEditPanel's font and color, with centered text, which is also
        ' what the load fallback and ProcessDelete use.
        Dim fSize As Single = LabelEditPanel.Font.SizeInPoints
        Dim fStyle As System.Drawing.FontStyle = LabelEditPanel.Font.Style
        Dim fColor As String = LabelEditPanel.ForeColor.Name
        Dim fAlign As ContentAlignment = ContentAlignment.MiddleCenter

        obj.Font = New System.Drawing.Font(fName, fSize, fStyle)
        obj.ForeColor = System.Drawing.Color.FromName(fColor)
        obj.TextAlign = fAlign

        ' Afterwards cells 0 and 1 are always turned red again, whichever cell was cleared.
        ChgPrimaryFont()
    End Sub

#End Region

#Region "回路数記録"
    ''' <summary>
    ''' 現在の回路数を記録
    ''' </summary>
    ''' <param name="Num">回路数</param>
    Private Sub SaveCurrentCircuitNum(ByVal Num As Integer)
        ' A count not found in circuitList leaves the type at 0. Only type 3 shows the paper size
        ' panel, which in turn decides whether printing can use A3.
        Dim circuitType As Integer = 0

        currentCircuitNum = Num

        For i As Integer = 0 To circuitList.Count - 1
            If circuitList(i).circuitNum = currentCircuitNum Then
                circuitType = circuitList(i).circuitType
                Exit For
            End If
        Next

        If circuitType = 3 Then
            pnlPaper.Visible = True

        Else
            pnlPaper.Visible = False
        End If

    End Sub
#End Region
#Region "サイズ変更"
    Private Sub MainForm_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' The sheet area follows the form's size minus fixed margins of 30 px across and 272 px
        ' down, and minus the caption, menu, status bar and sizing borders.
        Me.LabelEditPanel.Width = Me.Width - 30 - SystemInformation.SizingBorderWidth * 2
        Me.LabelEditPanel.Height = Me.Height - 272 - SystemInformation.CaptionHeight - Me.MenuStrip.Height - Me.StatusStrip.Height - SystemInformation.SizingBorderWidth * 2
    End Sub
#End Region

#Region "印刷関連"
    Private Sub PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument.PrintPage

        ' Everything goes on one page: one PrintLabel call per panel, with the panel's top and
        ' bottom cells taken as labelList indexes 2i and 2i+1.
        Dim rptCnt As Integer = labelList.Count \ 2

        For i As Integer = 0 To rptCnt - 1
            PrintLabel(e.Graphics, labelList(0 + (i * 2)), labelList(1 + (i * 2)), labelNumList(0 + (i * 2)), labelNumList(1 + (i * 2)), i)
        Next
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' ラベル印刷
    ''' </summary>
    Private Sub PrintLabel(ByVal g As Graphics, ByVal topLabel As Label, ByVal bottomLabel As Label, ByVal topNumLabel As Label, ByVal bottomNumLabel As Label, ByVal num As Integer)
        ' Draws one panel on paper: two name cells, two number cells and a frame image, placed by
        ' panel index with shifts that depend on the circuit type.
        Dim circuitType As Integer
        Dim isMid As Boolean = False
        Dim isRight1 As Boolean = False
        Dim isRight2 As Boolean = False
        Dim isLeft As Boolean = False
        Dim offsetX As Integer = 0
        Dim offsetY As Integer = 0

        ' Measurements from here on are in millimeters. Each panel takes 17 x 50.4 mm.
        g.PageUnit = GraphicsUnit.Millimeter

        Dim labelSize As SizeF = New SizeF(17.0F, 50.4F)

        For i As Integer = 0 To circuitList.Count - 1
            If circuitList(i).circuitNum = currentCircuitNum Then
                circuitType = circuitList(i).circuitType
                Exit For
            End If
        Next

        Dim needOffset As Boolean = False

        ' The type decides where panels move to a second row. In that row x shifts back by a
        ' number of panel widths and y moves down by CInt(50.4 + 5) = 55 mm.
        Select Case circuitType

            ' Type 2: panel 10 gets a right-edge frame. From panel 11 on, panels shift left by 10
            ' widths (-170 mm), so panel 11 lands at x = -170 + 187 = 17 mm and draws an extra
            ' left frame at x = 0, and panel 12 lands at x = 34 mm.
            Case 2
                Select Case num
                    Case 10
                        isRight2 = True
                    Case 11
                        isLeft = True
                        needOffset = True
                    Case Is >= 12
                        needOffset = True
                End Select
                If needOffset Then
                    offsetX = CInt(labelSize.Width * -10)
                    offsetY = CInt(labelSize.Height + 5)

                End If
            ' Type 3 shifts only for A4 with 32 or 36 circuits, using 8 widths (-136 mm). With 32
            ' circuits, panel 7 gets an extra frame after it and panel 8 lands at x = -136 + 136 =
            ' 0 mm. With 36 circuits, panel 9 gets the extra frame and panel 10 lands at x = 34
            ' mm.
            Case 3
                If rdoA4.Checked Then
                    If currentCircuitNum = 32 Then
                        Select Case num
                            Case 7 '最終ラベルの手前(6)から二つ手前
                                isRight1 = True

                            Case Is >= 8
                                needOffset = True
                        End Select
                    ElseIf currentCircuitNum = 36 Then
                        Select Case num
                            Case 9 '最終ラベルの手前(6)から二つ手前
                                isRight1 = True

                            Case Is >= 10
                                needOffset = True
                        End Select
                    End If
                End If
                If needOffset Then
                    offsetX = CInt(labelSize.Width * -8)
                    offsetY = CInt(labelSize.Height + 5)

                End If
        End Select

        '大本ラベルのデータ
        Dim myAssembly As [Assembly] = [Assembly].GetExecutingAssembly()
        ' NoClip lets text that overflows its rectangle still print. Each string format, brush
        ' and bitmap is disposed once drawn, since every page draws every panel.
        Dim strForm As New StringFormat(StringFormatFlags.NoClip)
        Dim shapeRectangle As Rectangle
        Dim constrB As Brush
        Dim bmp As Bitmap

        Select Case topLabel.TextAlign
            Case ContentAlignment.MiddleLeft
                strForm.Alignment = StringAlignment.Near
            Case ContentAlignment.MiddleRight
                strForm.Alignment = StringAlignment.Far
            Case Else
                strForm.Alignment = StringAlignment.Center
        End Select

        strForm.LineAlignment = StringAlignment.Center

        ' The name cells split the panel height: CInt(50.4 / 2) = 25, so the top box starts at y +
        ' 1 and the bottom at y + 27, each 22 mm tall. Alignment follows the cell, with anything
        ' other than left or right printed centered.
        shapeRectangle = New Rectangle(CInt(offsetX + (num * labelSize.Width)), offsetY + 1, CInt(labelSize.Width), CInt(labelSize.Height / 2) - 3)
        constrB = New SolidBrush(topLabel.ForeColor)
        g.DrawString(topLabel.Text, topLabel.Font, constrB, shapeRectangle, strForm)
        constrB.Dispose()
        strForm.Dispose()

        strForm = New StringFormat(StringFormatFlags.NoClip)
        Select Case bottomLabel.TextAlign
            Case ContentAlignment.MiddleLeft
                strForm.Alignment = StringAlignment.Near
            Case ContentAlignment.MiddleRight
                strForm.Alignment = StringAlignment.Far
            Case Else
                strForm.Alignment = StringAlignment.Center
        End Select

        strForm.LineAlignment = StringAlignment.Center

        shapeRectangle = New Rectangle(CInt(offsetX + (num * labelSize.Width)), offsetY + CInt(labelSize.Height / 2) + 2, CInt(labelSize.Width), CInt(labelSize.Height / 2) - 3)
        constrB = New SolidBrush(bottomLabel.ForeColor)
        g.DrawString(bottomLabel.Text, bottomLabel.Font, constrB, shapeRectangle, strForm)
        constrB.Dispose()
        strForm.Dispose()

        strForm = New StringFormat(StringFormatFlags.NoClip)

        Select Case topNumLabel.TextAlign
            Case ContentAlignment.MiddleLeft
                strForm.Alignment = StringAlignment.Near
            Case ContentAlignment.MiddleRight
                strForm.Alignment = StringAlignment.Far
            Case Else
                strForm.Alignment = StringAlignment.Center
        End Select

        strForm.LineAlignment = StringAlignment.Center

        ' Number boxes are 4 mm squares, the top one at (1, 22) and the bottom one at (12, 25)
        ' inside the panel, drawn after the names.
        shapeRectangle = New Rectangle(CInt(offsetX + 1 + (num * labelSize.Width)), offsetY + CInt(labelSize.Height / 2) - 3, 4, 4)
        constrB = New SolidBrush(topNumLabel.ForeColor)
        g.DrawString(topNumLabel.Text, topNumLabel.Font, constrB, shapeRectangle, strForm)
        constrB.Dispose()
        strForm.Dispose()

        strForm = New StringFormat(StringFormatFlags.NoClip)

        Select Case bottomNumLabel.TextAlign
            Case ContentAlignment.MiddleLeft
                strForm.Alignment = StringAlignment.Near
            Case ContentAlignment.MiddleRight
                strForm.Alignment = StringAlignment.Far
            Case Else
                strForm.Alignment = StringAlignment.Center
        End Select

        strForm.LineAlignment = StringAlignment.Center

        shapeRectangle = New Rectangle(CInt(offsetX + 12 + (num * labelSize.Width)), offsetY + CInt(labelSize.Height / 2) + 0, 4, 4)
        constrB = New SolidBrush(bottomNumLabel.ForeColor)
        g.DrawString(bottomNumLabel.Text, bottomNumLabel.Font, constrB, shapeRectangle, strForm)
        constrB.Dispose()
        strForm.Dispose()

        ' Panel 0 takes the left frame, the last panel or a type 2 panel 10 takes the right frame,
        ' and the others take the middle frame. For type 1 the last panel takes a middle frame and
        ' then a right1 frame in the next slot.
        If num = 0 Then
            '最左端
            bmp = New Bitmap(myAssembly.GetManifestResourceStream("LabelPrint.label_left.png"))
        ElseIf num = (labelList.Count \ 2 - 1) OrElse isRight2 Then
            '最右端
            If circuitType = 1 Then
                bmp = New Bitmap(myAssembly.GetManifestResourceStream("LabelPrint.label_mid.png"))
                isMid = True
            Else
                bmp = New Bitmap(myAssembly.GetManifestResourceStream("LabelPrint.label_right.png"))
            End If
        Else
            '中間
            bmp = New Bitmap(myAssembly.GetManifestResourceStream("LabelPrint.label_mid.png"))
        End If

        g.DrawImage(bmp, offsetX + (num * labelSize.Width), offsetY, labelSize.Width, labelSize.Height)
        bmp.Dispose()

        ' The extra frames go one slot after the panel (right1, right2) or one slot before it
        ' (left), using the same offsets as the panel.
        If isMid Then
            num += 1
            bmp = New Bitmap(myAssembly.GetManifestResourceStream("LabelPrint.label_right1.png"))
            g.DrawImage(bmp, offsetX + (num * labelSize.Width), offsetY, labelSize.Width, labelSize.Height)
            bmp.Dispose()

        End If
        If isRight1 Then
            num += 1
            bmp = New Bitmap(myAssembly.GetManifestResourceStream("LabelPrint.label_right2.png"))
            g.DrawImage(bmp, offsetX + (num * labelSize.Width), offsetY, labelSize.Width, labelSize.Height)
            bmp.Dispose()

        End If
        If isLeft Then
            num -= 1
            bmp = New Bitmap(myAssembly.GetManifestResourceStream("LabelPrint.label_left.png"))
            g.DrawImage(bmp, offsetX + (num * labelSize.Width), offsetY, labelSize.Width, labelSize.Height)
            bmp.Dispose()

        End If
    End Sub

#End Region

#Region "用紙サイズ"

    ''' <summary>
    ''' Each handler sets the other button to the opposite state, so exactly one paper size stays
    ''' checked. Setting a button to the value it already has raises no event, which stops the two
    ''' from bouncing back and forth.
    ''' </summary>
    Private Sub rdoA3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoA3.CheckedChanged
        If (rdoA3.Checked = True) Then
            rdoA4.Checked = False
        Else
            rdoA4.Checked = True

        End If
    End Sub

    Private Sub rdoA4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoA4.CheckedChanged
        If (rdoA4.Checked = True) Then
            rdoA3.Checked = False
        Else
            rdoA3.Checked = True

        End If
    End Sub
#End Region

#Region "キー操作"

    ''' <summary>
    ''' キー押下イベント
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean

        ' Arrow keys are taken here and never passed on: Up and Down move within a panel (1 cell),
        ' and Left and Right move to the neighboring panel (2 cells).
        Dim diff As Integer = 0
        Select Case keyData
            Case Keys.Down
                diff = 1
            Case Keys.Right
                diff = 2
            Case Keys.Up
                diff = -1
            Case Keys.Left
                diff = -2
            Case Else
                Return MyBase.ProcessDialogKey(keyData)
        End Select

        labelForcusMove(diff)
        Return True
    End Function

    ''' <summary>
    ''' ラベルフォーカス移動処理
    ''' </summary>
    ''' <param name="diff">符号付きラベルインデックス差分(負の場合は逆方向に移動)</param>
    Private Sub labelForcusMove(ByVal diff As Integer)

        ' With nothing selected, any arrow selects cell 2, the first cell after the primary pair.
        ' A selected number cell has no name, so the keys do nothing. Otherwise the move is by
        ' name index; for example, cell 5 with Right goes to 7, and moves past either end are
        ' ignored.
        Dim index As Integer = 0
        If selectedLabel Is Nothing Then
            index = NUM_OF_PRIMARY
        Else
            Dim labelName As String = selectedLabel.Name
            If labelName = "" Then
                Return
            End If

            index = CInt(labelName) + diff
            If index < 0 OrElse index > labelList.Count - 1 Then
                Return
            End If
        End If

        selectedLabel = labelList(index)
        lblLoadName_Click(selectedLabel, Nothing)

        LabelEditPanel.ScrollControlIntoView(labelList(index))
    End Sub

#End Region

#Region "ステータス表示"

    ''' <summary>
    ''' フォント情報をステータスバーに表示
    ''' </summary>
    Private Sub DispFontInfo()
        'フォント選択確認
        If (selectedLabel IsNot Nothing AndAlso selectedTextBox Is Nothing) Then
            ' The status bar describes the selected cell's font only when no editor is open; in
            ' every other case it is hidden.
            StatusStrip.Visible = True

            statusLblFontName.Text = selectedLabel.Font.Name
            statusLblFontSize.Text = CInt(selectedLabel.Font.SizeInPoints) & " pt"
            statusLblFontColor.Text = selectedLabel.ForeColor.Name
            statusLblFontColor.ForeColor = selectedLabel.ForeColor

            ' Only the three middle alignments are named, and any other leaves the previous text
            ' in place.
            Select Case selectedLabel.TextAlign
                Case ContentAlignment.MiddleCenter
                    statusLblTextAlign.Text = "中央寄せ"
                Case ContentAlignment.MiddleLeft
                    statusLblTextAlign.Text = "左寄せ"
                Case ContentAlignment.MiddleRight
                    statusLblTextAlign.Text = "右寄せ"
            End Select

            If (selectedLabel.Font.Bold) Then
                statusLblFontBold.Visible = True
            Else
                statusLblFontBold.Visible = False
            End If
            If (selectedLabel.Font.Italic) Then
                statusLblFontItalic.Visible = True
            Else
                statusLblFontItalic.Visible = False
            End If
            If (selectedLabel.Font.Strikeout) Then
                statusLblFontStrikeout.Visible = True
            Else
                statusLblFontStrikeout.Visible = False
            End If
            If (selectedLabel.Font.Underline) Then
                statusLblFontUnderline.Visible = True
            Else
                statusLblFontUnderline.Visible = False
            End If
        Else
            StatusStrip.Visible = False
        End If
    End Sub

#End Region

End Class
