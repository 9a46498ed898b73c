<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The assembly attribute above runs the tests one at a time. Application.OpenForms is shared by
''' the whole process, and these tests pick forms out of it with Single(). This test clicks column 2
''' of each of the seven rows and expects exactly one new form each time.
''' </summary>
Public Class LauncherTests
    <Fact>
    Sub TheLauncherListsTheSevenToolsAndOpensEach()
        Dim launcher = Ui.Open(New ExcelTools.frmExcelTools())
        Dim opened As New List(Of Type)
        Try
            For row As Integer = 0 To 6
                Dim before = Application.OpenForms.Cast(Of Form).ToList()
                Ui.Fire(launcher.grd機能, "CellContentClick", New DataGridViewCellEventArgs(2, row))
                Application.DoEvents()
                ' Single throws unless the click opened exactly one form that was not open before
                ' it.
                Dim tool = Application.OpenForms.Cast(Of Form).Except(before).Single()
                opened.Add(tool.GetType())
                tool.Close()
            Next
            Assert.Equal({"シートランチャー", "目次シート作成", "目次ファイル作成", "シート管理", "文字検索", "設定抽出", "カーソル位置一括設定"},
                         Enumerable.Range(0, 7).Select(Function(row) CStr(launcher.grd機能.Rows(row).Cells(0).Value)))
            Assert.Equal({GetType(ExcelTools.frmシートランチャー), GetType(ExcelTools.frm目次シート作成), GetType(ExcelTools.frm目次ファイル作成),
                          GetType(ExcelTools.frmシート管理), GetType(ExcelTools.frm文字検索), GetType(ExcelTools.frm設定抽出),
                          GetType(ExcelTools.frmシート内カーソル位置一括設定)}, opened)
            Dim version As String = Nothing
            Ui.Expect(New Action(Of Form)(Sub(box)
                                              version = CType(box, ExcelTools.frmVersionInfo).lblVersion.Text
                                              box.Close()
                                          End Sub))
            launcher.mnuﾊﾞｰｼﾞｮﾝ情報.PerformClick()
            ' The version label must show the file version of the assembly that holds the launcher
            ' form.
            Assert.Equal("Version " & FileVersionInfo.GetVersionInfo(GetType(ExcelTools.frmExcelTools).Assembly.Location).FileVersion, version)

            launcher.mnu終了.PerformClick()
            ' The exit menu item is expected to dispose the launcher, not just hide it.
            Assert.True(launcher.IsDisposed)
        Finally
            launcher.Close()
        End Try
    End Sub
End Class
