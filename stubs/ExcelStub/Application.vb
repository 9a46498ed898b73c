' Stand-in for Excel's automation object model (Excel.Application), for machines without Excel.
' CreateObject("Excel.Application") finds this class by its ProgId when ExcelStub.dll lies beside
' the program. It has no window: while Visible is True, Activate and Select print one line to
' standard output. Workbooks are read and written for real through NPOI.

<ProgId("Excel.Application")>
Public Class Application
    Public ReadOnly Property Version As String = "16.0"
    Public Property DisplayAlerts As Boolean = True
    Public Property FeatureInstall As Integer
    Public Property EnableEvents As Boolean = True
    Public Property AutomationSecurity As Integer = 1
    Public Property Visible As Boolean
    Public ReadOnly Property Workbooks As Workbooks
    ''' <summary>The cells the last Find matched, row by row, which FindNext goes on through.</summary>
    Friend FindMatches As List(Of CellAddress)

    Public Sub New()
        Workbooks = New Workbooks(Me)
    End Sub

    ''' <summary>Closes every open book without saving.</summary>
    Public Sub Quit()
        For Each book As Workbook In Workbooks.Books.ToArray()
            book.Close(False)
        Next
    End Sub

    ''' <summary>What Excel would show: one line on standard output while the application is visible.</summary>
    Friend Sub Show(ByVal book As Workbook, ByVal sheet As Worksheet, ByVal selected As String)
        If Visible Then Console.WriteLine("Excel: " & book.Name & " [" & sheet.Name & "] " & selected)
    End Sub

    ''' <summary>Excel's own code for an application-defined error (1004).</summary>
    Friend Shared Function Fail(ByVal message As String) As COMException
        Return New COMException(message, -2146827284)
    End Function
End Class

' Stand-in for Excel's Workbooks collection.
Public Class Workbooks
    Implements IEnumerable

    Private ReadOnly m_app As Application
    Friend ReadOnly Books As New List(Of Workbook)
    Private m_newCount As Integer

    Friend Sub New(ByVal app As Application)
        m_app = app
    End Sub

    ''' <summary>
    ''' Opens a book, or returns it when that file is open already. "\" counts as a separator, as the
    ''' forms build paths that way.
    ''' </summary>
    Public Function Open(ByVal FileName As String, Optional ByVal UpdateLinks As Object = Nothing,
                         Optional ByVal [ReadOnly] As Boolean = False,
                         Optional ByVal IgnoreReadOnlyRecommended As Object = Nothing) As Workbook
        Dim fullName As String = Workbook.FullPathOf(FileName)
        For Each book As Workbook In Books
            If book.FullName = fullName Then Return book
            If String.Equals(book.Name, Path.GetFileName(fullName), StringComparison.OrdinalIgnoreCase) Then
                Throw Application.Fail("同じ名前のブックが既に開かれています。[" & book.Name & "]")
            End If
        Next
        Dim npoiBook As IWorkbook
        Try
            npoiBook = WorkbookFactory.Create(New MemoryStream(File.ReadAllBytes(fullName)))
        Catch ex As Exception
            Throw Application.Fail("ファイルを開けません。[" & fullName & "] " & ex.Message)
        End Try
        Dim isReadOnly As Boolean = [ReadOnly] OrElse (File.GetAttributes(fullName) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly
        Dim opened As New Workbook(m_app, npoiBook, fullName, isReadOnly)
        Books.Add(opened)
        Return opened
    End Function

    ''' <summary>A new book with one sheet "Sheet1", in Excel's default format (.xlsx).</summary>
    Public Function Add() As Workbook
        Dim npoiBook As New XSSFWorkbook()
        npoiBook.CreateSheet("Sheet1")
        m_newCount += 1
        Dim book As New Workbook(m_app, npoiBook, "Book" & m_newCount, False)
        Books.Add(book)
        Return book
    End Function

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Books.ToArray().GetEnumerator()
    End Function
End Class
