''' <summary>
''' Shared helpers for a Windows Forms program: releasing COM objects, sorting string arrays,
''' removing selected list items and showing open, save and color dialogs, along with Excel
''' sheet-name limits and a record describing one sheet in a workbook. Each helper works only on its
''' arguments and shares no state with the others. The dialog helpers return Nothing, or an empty
''' Color, when the user cancels.
''' </summary>
Public Class CLib
    Public Shared Sub s_ReleaseComObject(ByVal pobj As Object)
        Try
            ' Any exception from the release is caught and ignored, so callers may pass Nothing or
            ' a non-COM object without a Try block of their own.
            If pobj IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(pobj)
        Catch ex As Exception
        Finally
            pobj = Nothing
        End Try
    End Sub

    Public Shared Function ArraySort(ByVal pstrList() As String) As String()
        ' The items are copied into a new array before sorting, so the caller's array keeps its
        ' order; for example {"b", "a"} returns {"a", "b"}.
        Dim arr As Array = Array.CreateInstance(GetType(String), pstrList.Length)
        Dim arr2(pstrList.Length - 1) As String
        Dim i As Integer
        For i = 0 To pstrList.Length - 1
            arr.SetValue(pstrList(i), i)
        Next i

        Array.Sort(arr)

        For i = 0 To arr.Length - 1
            arr2(i) = CStr(arr.GetValue(i))
        Next i

        ArraySort = arr2
    End Function

    ''' <summary>
    ''' Removes every selected item of the list. The selected indices are copied first, as a removal
    ''' may clear the selection, and removed from the last to the first, so no removal shifts one
    ''' still to come.
    ''' </summary>
    Public Shared Sub s_選択項目削除(ByVal plst As ListBox)
        ' With nothing selected, Count is 0, the array has bound -1 and no elements, and the loop
        ' does not run.
        Dim aryIndex(plst.SelectedIndices.Count - 1) As Integer
        plst.SelectedIndices.CopyTo(aryIndex, 0)
        For idx As Integer = aryIndex.Length - 1 To 0 Step -1
            plst.Items.RemoveAt(aryIndex(idx))
        Next
    End Sub

    Public Shared Function dlgOpen(ByVal pstrTtle As String, ByVal pstrFilter As String) As String()
        Dim dlg As New OpenFileDialog
        With dlg
            .Title = pstrTtle
            .Filter = pstrFilter
            .FilterIndex = 0
            .Multiselect = True     '複数ファイル選択を可とする
            .FileName = ""
            .AddExtension = True    'フィルタに一致してない場合は、拡張子を付加する。
            .DereferenceLinks = True
            .RestoreDirectory = False
            If .ShowDialog() = DialogResult.OK Then
                .InitialDirectory = .FileName
                ' FileNames holds every path the user picked, since multiple selection is on.
                dlgOpen = .FileNames
            Else
                dlgOpen = Nothing
            End If
        End With
        dlg = Nothing
    End Function

    Public Shared Function dlgSave(ByVal pstrTtle As String, _
                                   ByVal pstrFilter As String, _
                                   Optional ByVal pstrFileName As String = "") As String
        Dim dlg As New SaveFileDialog
        With dlg
            .Title = pstrTtle
            .Filter = pstrFilter
            .FilterIndex = 0
            ' The optional name fills the box in advance; the default leaves it empty.
            .FileName = pstrFileName
            .AddExtension = True    'フィルタに一致してない場合は、拡張子を付加する。
            .DereferenceLinks = True
            .RestoreDirectory = False
            If dlg.ShowDialog() = DialogResult.OK Then
                dlgSave = .FileName
            Else
                dlgSave = Nothing
            End If
        End With
        dlg = Nothing
    End Function

    Public Shared Function dlgColor(ByVal defColor As Color) As Color
        Dim dlg As New ColorDialog
        dlg.Color = defColor
        dlg.AllowFullOpen = True
        dlg.SolidColorOnly = False

        ' On cancel no Return runs, so the function yields the default, empty Color, not defColor.
        If dlg.ShowDialog() = DialogResult.OK Then
            Return dlg.Color
        End If
    End Function
End Class

Public Class CExcelConst

    '***********************************
    'シート名の文字数制限
    Public Const SHEET_NAME_MAX_LENGTH As Integer = 31
    'シート名に設定不可能な文字
    '　　「:」「\」「?」「[」「]」「/」「*」
    Public Shared ReadOnly EXCEL_BAN_CHAR() As Char = {":", "\", "?", "[", "]", "/", "*"}

    Public Const xlNone As Integer = -4142

End Class

Public Structure XlSheetInfo
    Public FileName As String
    Public DirName As String
    Public SheetName As String
    Public Visible As Boolean
    Public ReadOnly Property FullPath() As String
        Get
            ' A DirName of "dir" and a FileName of "book.xls" give "dir\book.xls".
            Return DirName & "\" & FileName
        End Get
    End Property
End Structure
