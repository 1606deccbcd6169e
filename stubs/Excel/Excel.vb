' Stand-in for Microsoft Excel's interop (Microsoft.Office.Interop.Excel): there is no COM and no
' Excel here. It holds only what mainform.ExcelLoad calls and reads the file with ExcelDataReader.
' Rows and columns count from 1 as in Excel; Value is Nothing for an empty cell.
Imports System.IO
Imports ExcelDataReader

Namespace Global.Microsoft.Office.Interop.Excel

    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks()

        Public Sub Quit()
            For Each book In Workbooks
                book.Close(False)
            Next
        End Sub
    End Class

    Public Class Workbooks
        Inherits List(Of Workbook)

        Public Function Open(Filename As String) As Workbook
            Dim book As New Workbook(File.OpenRead(Filename))
            Add(book)
            Return book
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly stream As Stream
        Private ReadOnly reader As IExcelDataReader

        Friend Sub New(stream As Stream)
            Me.stream = stream
            reader = ExcelReaderFactory.CreateReader(stream)
        End Sub

        Public ReadOnly Property Sheets(Index As Integer) As Worksheet
            Get
                reader.Reset()
                For i = 2 To Index
                    reader.NextResult()
                Next
                Dim rows As New List(Of Object())
                While reader.Read()
                    Dim values(reader.FieldCount - 1) As Object
                    reader.GetValues(values)
                    rows.Add(values)
                End While
                Return New Worksheet(rows)
            End Get
        End Property

        ''' <summary>
        ''' SaveChanges is ignored and nothing is ever written, unlike Excel, where True saves the
        ''' workbook before closing.
        ''' </summary>
        Public Sub Close(SaveChanges As Object)
            reader.Dispose()
            stream.Dispose()
        End Sub
    End Class

    Public Class Worksheet
        Private ReadOnly rows As List(Of Object())

        Friend Sub New(rows As List(Of Object()))
            Me.rows = rows
        End Sub

        ' An address such as "D5": column letters, then the row number.
        Public Function Range(Cell1 As String) As Range
            ' Only a single-cell address is read here; Excel also takes ranges such as "A1:B2",
            ' which would make CInt fail in this stub.
            Dim letters = Cell1.TakeWhile(AddressOf Char.IsLetter).ToArray()
            Dim column = letters.Aggregate(0, Function(n, c) n * 26 + Asc(Char.ToUpper(c)) - 64)
            Return Cells(CInt(Cell1.Substring(letters.Length)), column)
        End Function

        Public ReadOnly Property Cells(RowIndex As Integer, ColumnIndex As Integer) As Range
            Get
                Dim value As Object = Nothing
                If RowIndex <= rows.Count AndAlso ColumnIndex <= rows(RowIndex - 1).Length Then
                    value = rows(RowIndex - 1)(ColumnIndex - 1)
                End If
                Return New Range(value)
            End Get
        End Property
    End Class

    Public Class Range
        Public ReadOnly Property Value As Object

        Friend Sub New(value As Object)
            Me.Value = value
        End Sub
    End Class

End Namespace
