''' <summary>
''' Progress dialog whose cancel button only raises gbCancelFlg and changes the message; stopping
''' the work and calling umEnd is left to whoever shows it.
''' </summary>
Public Class frmInfo
    Friend gbCancelFlg As Boolean


    Private Sub btnキャンセル_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnキャンセル.Click
        gbCancelFlg = True
        lblComment.Text = "キャンセル受付ました。しばらくお待ち下さい。。。。"
    End Sub

    Private Sub frmInfo_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Pins the height to the cancel button's bottom edge plus 35, so resizing can only change
        ' the width.
        Me.Height = btnキャンセル.Top + btnキャンセル.Height + 35
    End Sub

    Private Sub frmInfo_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Me.Refresh()
    End Sub

    Public Sub umEnd()
        Me.Close()
    End Sub

End Class
