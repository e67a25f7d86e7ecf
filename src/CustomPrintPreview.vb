' A dialog that fills a printer drop-down with the installed printer names on load, zooms its
' print preview control in steps that grow with the current zoom, and resizes the preview whenever
' the form is resized. The OK, Cancel and Print buttons each set DialogResult and close the form.
Imports System.Drawing.Printing

Public Class CustomPrintPreview
    Public Opener As Form

    Private Sub CustomPrintPreview_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Clearing first leaves only the installed printer names in the list.
        cmbPrinter.Items.Clear()
        For Each s As String In PrinterSettings.InstalledPrinters
            cmbPrinter.Items.Add(s)
        Next s
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' Print returns OK exactly as OK_Button does, so the result alone cannot tell the two
        ' apart.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnZoomIn_Click(sender As Object, e As EventArgs) Handles btnZoomIn.Click

        '倍率変更
        Dim newMagni As Double
        newMagni = 0.0
        ' The step grows with zoom and has no upper limit: 0.8 gains 0.2 to reach 1.0, which is
        ' not above 1.0, so the next click also adds 0.2, and steps of 0.5 follow.
        Select Case PrintPreviewControl.Zoom
            Case Is > 1.0
                newMagni = 0.5
            Case Is > 0.5
                newMagni = 0.2
            Case Else
                newMagni = 0.1
        End Select
        PrintPreviewControl.Zoom = PrintPreviewControl.Zoom + newMagni
    End Sub

    Private Sub btnZoomOut_Click(sender As Object, e As EventArgs) Handles btnZoomOut.Click
        '倍率変更
        Dim newMagni As Double
        newMagni = 0.0
        ' Above 1.0 the step is 0.5 and above 0.3 it is 0.2, so 1.2 becomes 0.7, then 0.5, then
        ' about 0.3; at or below 0.3 the step is zero and zoom stays put.
        Select Case PrintPreviewControl.Zoom
            Case Is > 1.0
                newMagni = 0.5
            Case Is > 0.3
                newMagni = 0.2
            Case Else
                newMagni = 0.0
        End Select
        PrintPreviewControl.Zoom = PrintPreviewControl.Zoom - newMagni
    End Sub

    Private Sub CustomPrintPreview_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        '大きさの変更処理
        PrintPreviewControl.Width = Me.Width - 32
        PrintPreviewControl.Height = Me.Height - 100
    End Sub
End Class
