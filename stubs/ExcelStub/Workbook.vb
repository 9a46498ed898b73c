' Stand-in for Excel's Workbook, Worksheets and Name objects (see Application.vb): the book is an
' NPOI workbook held in memory and written back to its file by Save and SaveAs.

Public Class Workbook
    Friend ReadOnly App As Application
    Friend ReadOnly Book As IWorkbook
    Friend FullName As String
    Private ReadOnly m_readOnly As Boolean

    Friend Sub New(ByVal app As Application, ByVal book As IWorkbook, ByVal fullName As String, ByVal isReadOnly As Boolean)
        Me.App = app
        Me.Book = book
        Me.FullName = fullName
        m_readOnly = isReadOnly
        Worksheets = New Worksheets(Me)
    End Sub

    Friend Shared Function FullPathOf(ByVal fileName As String) As String
        Return System.IO.Path.GetFullPath(fileName.Replace("\"c, System.IO.Path.DirectorySeparatorChar))
    End Function

    Public ReadOnly Property Worksheets As Worksheets
    Public Property Saved As Boolean = True

    Public ReadOnly Property Name As String
        Get
            Return System.IO.Path.GetFileName(FullName)
        End Get
    End Property

    Public ReadOnly Property Path As String
        Get
            Return System.IO.Path.GetDirectoryName(FullName)
        End Get
    End Property

    Public ReadOnly Property [ReadOnly] As Boolean
        Get
            Return m_readOnly
        End Get
    End Property

    Public ReadOnly Property ActiveSheet As Worksheet
        Get
            Return New Worksheet(Me, Book.GetSheetAt(Book.ActiveSheetIndex))
        End Get
    End Property

    Public ReadOnly Property Names As List(Of Name)
        Get
            Return Book.GetAllNames().Select(Function(n) New Name(Me, n)).ToList()
        End Get
    End Property

    ''' <summary>Writes the book back to its file, in the format it was read in.</summary>
    Public Sub Save()
        If m_readOnly OrElse Path = "" Then Throw Application.Fail("このブックは上書き保存できません。[" & Name & "]")
        Write(FullName)
    End Sub

    ''' <summary>Writes the book to another file in its own format, as Excel does when no format is given.</summary>
    Public Sub SaveAs(ByVal Filename As String)
        FullName = FullPathOf(Filename)
        Write(FullName)
    End Sub

    Private Sub Write(ByVal target As String)
        Using stream As FileStream = File.Create(target)
            Book.Write(stream, False)
        End Using
        Saved = True
    End Sub

    Public Sub Close(Optional ByVal SaveChanges As Boolean = False)
        If SaveChanges Then Save()
        App.Workbooks.Books.Remove(Me)
    End Sub

    Public Sub Activate()
        ActiveSheet.Activate()
    End Sub
End Class

' Stand-in for Excel's Worksheets collection: 1-based numbers or names, in tab order.
Public Class Worksheets
    Implements IEnumerable

    Private ReadOnly m_book As Workbook

    Friend Sub New(ByVal book As Workbook)
        m_book = book
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Object) As Worksheet
        Get
            Dim position As Integer
            If TypeOf index Is String Then
                position = m_book.Book.GetSheetIndex(CStr(index))
            Else
                position = CInt(index) - 1
            End If
            If position < 0 OrElse position >= m_book.Book.NumberOfSheets Then
                Throw Application.Fail("シートがありません。[" & CStr(index) & "]")
            End If
            Return New Worksheet(m_book, m_book.Book.GetSheetAt(position))
        End Get
    End Property

    ''' <summary>A new sheet "SheetN" before the given sheet; it becomes the active sheet.</summary>
    Public Function Add(ByVal Before As Worksheet) As Worksheet
        Dim number As Integer = m_book.Book.NumberOfSheets + 1
        Do While m_book.Book.GetSheetIndex("Sheet" & number) >= 0
            number += 1
        Loop
        Dim added As New Worksheet(m_book, m_book.Book.CreateSheet("Sheet" & number))
        m_book.Book.SetSheetOrder("Sheet" & number, Before.Index - 1)
        added.Activate()
        Return added
    End Function

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Dim sheets As New List(Of Worksheet)
        For position As Integer = 0 To m_book.Book.NumberOfSheets - 1
            sheets.Add(New Worksheet(m_book, m_book.Book.GetSheetAt(position)))
        Next
        Return sheets.GetEnumerator()
    End Function
End Class

' Stand-in for Excel's Name object: a defined name of the book.
Public Class Name
    Private ReadOnly m_book As Workbook
    Private ReadOnly m_name As IName
    Private Shared ReadOnly RangeReference As New Regex("^=?(?:'((?:[^']|'')+)'|([^'!]+))!(\$?[A-Z]+\$?\d+(?::\$?[A-Z]+\$?\d+)?)$", RegexOptions.IgnoreCase)

    Friend Sub New(ByVal book As Workbook, ByVal name As IName)
        m_book = book
        m_name = name
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return m_name.NameName
        End Get
    End Property

    ''' <summary>The range the name refers to; a name that is no range throws, as in Excel.</summary>
    Public ReadOnly Property RefersToRange As Range
        Get
            Dim match As Match = RangeReference.Match(m_name.RefersToFormula)
            If Not match.Success Then Throw Application.Fail("名前が範囲を参照していません。[" & m_name.NameName & "]")
            Dim sheetName As String = If(match.Groups(1).Success, match.Groups(1).Value.Replace("''", "'"), match.Groups(2).Value)
            Return m_book.Worksheets.Item(sheetName).Range(match.Groups(3).Value)
        End Get
    End Property
End Class
