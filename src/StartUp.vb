''' <summary>
''' A start screen: one image closes it, the other hides it and shows a new MainForm, and its
''' FormClosing handler does nothing, so closing proceeds unhindered.
''' </summary>
Public Class StartUp

    Private Sub Img_Exit_Click(sender As Object, e As EventArgs) Handles Img_Exit.Click
        '終了ボタン
        Me.Close()
    End Sub

    Private Sub Img_makeHome_Click(sender As Object, e As EventArgs) Handles Img_makeHome.Click
        Dim MainFm As New MainForm
        Me.Visible = False
        '負荷名称シート作成画面
        MainFm.Show()
    End Sub

    Private Sub StartUp_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        '#50 アプリ終了時の警告メッセージ削除
    End Sub
End Class
