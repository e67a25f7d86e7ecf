<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StartUp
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StartUp))
        Me.Img_makeHome = New System.Windows.Forms.PictureBox()
        Me.Img_Exit = New System.Windows.Forms.PictureBox()
        CType(Me.Img_makeHome, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Img_Exit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Img_makeHome
        '
        Me.Img_makeHome.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Img_makeHome.Image = CType(resources.GetObject("Img_makeHome.Image"), System.Drawing.Image)
        Me.Img_makeHome.Location = New System.Drawing.Point(106, 349)
        Me.Img_makeHome.Name = "Img_makeHome"
        Me.Img_makeHome.Size = New System.Drawing.Size(258, 103)
        Me.Img_makeHome.TabIndex = 4
        Me.Img_makeHome.TabStop = False
        '
        'Img_Exit
        '
        Me.Img_Exit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Img_Exit.Image = CType(resources.GetObject("Img_Exit.Image"), System.Drawing.Image)
        Me.Img_Exit.Location = New System.Drawing.Point(421, 366)
        Me.Img_Exit.Name = "Img_Exit"
        Me.Img_Exit.Size = New System.Drawing.Size(69, 69)
        Me.Img_Exit.TabIndex = 5
        Me.Img_Exit.TabStop = False
        '
        'StartUp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(634, 479)
        Me.Controls.Add(Me.Img_Exit)
        Me.Controls.Add(Me.Img_makeHome)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "StartUp"
        Me.Text = "負荷名称シート作成ソフト"
        CType(Me.Img_makeHome, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Img_Exit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Img_makeHome As System.Windows.Forms.PictureBox
    Friend WithEvents Img_Exit As System.Windows.Forms.PictureBox
End Class
