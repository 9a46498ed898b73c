' Fills an about box on load: version and path come from the running assembly's file version
' resource, and the shareware text depends on clsLicense.checkKey. The two link labels launch
' their own displayed text through the shell.
Imports System.Reflection


Public Class frmVersionInfo

    Private Sub frmVersionInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim asmExe As Assembly
        Dim fviInfo As FileVersionInfo
        Dim lic As clsLicense
        Dim arr(1) As String

        'カレントの実行ファイルに関するアセンブリを取得する
        asmExe = System.Reflection.Assembly.GetExecutingAssembly

        'ファイルバージョン情報の取得
        fviInfo = FileVersionInfo.GetVersionInfo(asmExe.Location)

        '初期値設定
        lblApName.Text = "EXCEL便利ツール"
        ' FileVersion is the Win32 file version resource, which can differ from the assembly
        ' version.
        lblVersion.Text = "Version " + fviInfo.FileVersion
        lblFileName.Text = fviInfo.FileName
        llblHP.Text = "http://tools.example/"
        llblMail.Text = "support@tools.example"
        lblCopyRight.Text = "Copyrightc 2008-2017 Example Author"

        lic = New clsLicense
        ' A passing key shows the license's own comment; otherwise the fixed shareware request is
        ' shown.
        If lic.checkKey = True Then
            txtシェアウェアコメント.Text = lic.LicenseComment
        Else
            txtシェアウェアコメント.Text = "本ソフトはシェアウェアです。気に入ったら送金して下さい。"
        End If

    End Sub

    Private Sub llblHP_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llblHP.LinkClicked

        ' リンク先をブラウザで開く
        Process.Start(llblHP.Text)

    End Sub

    Private Sub llblMail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llblMail.LinkClicked


        ' メールクライアントを呼び出す
        System.Diagnostics.Process.Start("mailto:" & llblMail.Text)
    End Sub

End Class
