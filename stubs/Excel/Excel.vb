' Stand-in for Excel, which is a host program that can't run here (there is no COM). It holds
' only the members that frmSql's Excel出力 calls, keeps the cells in memory, and when Visible is
' set True writes the first sheet to standard output: one row a line, cells separated by tabs.

Public Class Application
    Private ReadOnly m_books As New Workbooks

    Public ReadOnly Property Workbooks As Workbooks
        Get
            Return m_books
        End Get
    End Property

    Public ReadOnly Property Application As Application
        Get
            Return Me
        End Get
    End Property

    Public WriteOnly Property Visible As Boolean
        Set(ByVal value As Boolean)
            ' Excel's Visible can also be read, and setting it False hides the window; here the
            ' property is write-only, False does nothing, and only cell values are printed, never
            ' bold.
            If value AndAlso m_books.m_list.Count > 0 Then
                DirectCast(m_books.m_list(0).Worksheets(1), Worksheet).Write(Console.Out)
            End If
        End Set
    End Property
End Class

Public Class Workbooks
    Friend ReadOnly m_list As New List(Of Workbook)

    Public Function Add() As Workbook
        Dim book As New Workbook
        m_list.Add(book)
        Return book
    End Function
End Class

Public Class Workbook
    Private ReadOnly m_sheets As New Sheets

    Public ReadOnly Property Worksheets As Sheets
        Get
            Return m_sheets
        End Get
    End Property
End Class

Public Class Sheets
    Private ReadOnly m_list As New List(Of Worksheet) From {New Worksheet}

    ' Sheets are numbered from 1.
    Default Public ReadOnly Property Item(ByVal index As Integer) As Object
        Get
            Return m_list(index - 1)
        End Get
    End Property
End Class

Public Class Worksheet
    Friend ReadOnly m_values As New Dictionary(Of String, Object)
    Friend ReadOnly m_bold As New HashSet(Of String)
    Friend m_rowCount As Integer
    Friend m_columnCount As Integer

    Public ReadOnly Property Cells(ByVal row As Integer, ByVal column As Integer) As Range
        Get
            Return New Range(Me, row, column, 1, 1)
        End Get
    End Property

    ' An address such as "A2": column letters, then the row number.
    Public ReadOnly Property Range(ByVal address As String) As Range
        Get
            ' Excel also takes addresses such as "$A$1" or areas such as "A1:B2"; this stub reads
            ' only letters followed by a row number and always gives a single cell.
            Dim intColumn As Integer = 0
            Dim intPos As Integer = 0
            Do While Char.IsLetter(address(intPos))
                intColumn = intColumn * 26 + (AscW(Char.ToUpper(address(intPos))) - AscW("A"c) + 1)
                intPos += 1
            Loop
            Return New Range(Me, CInt(address.Substring(intPos)), intColumn, 1, 1)
        End Get
    End Property

    Friend Sub Write(ByVal writer As IO.TextWriter)
        For intRow As Integer = 1 To m_rowCount
            Dim strCells(m_columnCount - 1) As String
            For intColumn As Integer = 1 To m_columnCount
                Dim objValue As Object = Nothing
                m_values.TryGetValue(intRow & "," & intColumn, objValue)
                strCells(intColumn - 1) = If(objValue Is Nothing, "", objValue.ToString)
            Next
            writer.WriteLine(String.Join(vbTab, strCells))
        Next
    End Sub
End Class

Public Class Range
    Private ReadOnly m_sheet As Worksheet
    Private ReadOnly m_row As Integer
    Private ReadOnly m_column As Integer
    Private ReadOnly m_rows As Integer
    Private ReadOnly m_columns As Integer

    Friend Sub New(ByVal sheet As Worksheet, ByVal row As Integer, ByVal column As Integer, ByVal rows As Integer, ByVal columns As Integer)
        m_sheet = sheet
        m_row = row
        m_column = column
        m_rows = rows
        m_columns = columns
    End Sub

    Public Function Resize(ByVal rows As Integer, ByVal columns As Integer) As Range
        Return New Range(m_sheet, m_row, m_column, rows, columns)
    End Function

    Public ReadOnly Property Font As Font
        Get
            Return New Font(Me)
        End Get
    End Property

    ' A 2-D array fills the block from that cell, one element a
    ' cell; any other value fills every cell of the range.
    Public WriteOnly Property Value As Object
        Set(ByVal value As Object)
            Dim objArray As Array = TryCast(value, Array)
            For intRow As Integer = 0 To m_rows - 1
                For intColumn As Integer = 0 To m_columns - 1
                    ' Excel fills the cells of a range larger than the array with #N/A; here
                    ' GetValue goes past the array's bounds and throws.
                    If objArray IsNot Nothing AndAlso objArray.Rank = 2 Then
                        SetCell(intRow, intColumn, objArray.GetValue(intRow, intColumn))
                    Else
                        SetCell(intRow, intColumn, value)
                    End If
                Next
            Next
        End Set
    End Property

    Private Sub SetCell(ByVal rowOffset As Integer, ByVal columnOffset As Integer, ByVal value As Object)
        m_sheet.m_values(m_row + rowOffset & "," & m_column + columnOffset) = value
        m_sheet.m_rowCount = Math.Max(m_sheet.m_rowCount, m_row + rowOffset)
        m_sheet.m_columnCount = Math.Max(m_sheet.m_columnCount, m_column + columnOffset)
    End Sub

    Friend Sub SetBold(ByVal bold As Boolean)
        For intRow As Integer = m_row To m_row + m_rows - 1
            For intColumn As Integer = m_column To m_column + m_columns - 1
                If bold Then
                    m_sheet.m_bold.Add(intRow & "," & intColumn)
                Else
                    m_sheet.m_bold.Remove(intRow & "," & intColumn)
                End If
            Next
        Next
    End Sub
End Class

Public Class Font
    Private ReadOnly m_range As Range

    Friend Sub New(ByVal range As Range)
        m_range = range
    End Sub

    Public WriteOnly Property Bold As Boolean
        Set(ByVal value As Boolean)
            m_range.SetBold(value)
        End Set
    End Property
End Class
