' Starts the program: checks the license key, shows a shareware notice if the check fails, then
' runs the main form centred on screen until it closes.
Imports System.Windows.Forms

Public Class StartUp

    ''' <summary>
    ''' メインメソッド
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        'コントロールの見た目をVistaスタイルに設定する
        Application.EnableVisualStyles()

        Dim license As New clsLicense()

        ' A failed check only shows this notice; the main form opens either way.
        If license.checkKey() = False Then
            MsgBox("本ソフトはシェアウェアです。" & vbCrLf _
            & "気に入ったら購入して下さい。" & vbCrLf _
            & "※購入頂くとこのメッセージが消えます。", MsgBoxStyle.Information, "EXCEL便利ツール")
        End If

        Dim mainForm As New frmExcelTools()
        mainForm.StartPosition = FormStartPosition.CenterScreen
        'フォームを表示する
        Application.Run(mainForm)
    End Sub

End Class
