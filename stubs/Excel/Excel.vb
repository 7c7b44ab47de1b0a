' Stand-in for Excel's interop assembly (Microsoft.Office.Interop.Excel): only the members that
' Form1 calls. There is no Excel or COM here, so Workbooks.Open reads the file with ExcelDataReader.

Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks

        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        Public Function Open(ByVal fileName As String) As Workbook
            Dim book As New Workbook
            Using stream = File.OpenRead(fileName), reader = ExcelReaderFactory.CreateReader(stream)
                Do
                    Dim sheet As New Worksheet
                    While reader.Read()
                        Dim row(reader.FieldCount - 1) As Object
                        For column = 0 To reader.FieldCount - 1
                            row(column) = reader.GetValue(column)
                        Next column
                        sheet.Rows.Add(row)
                    End While
                    book.Worksheets.ByName(reader.Name) = sheet
                Loop While reader.NextResult()
            End Using
            Return book
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Worksheets As New Sheets

        Public Sub Close()
        End Sub
    End Class

    Public Class Sheets
        Friend ReadOnly ByName As New Dictionary(Of String, Worksheet)

        Public Function Item(ByVal name As String) As Worksheet
            Return ByName(name)
        End Function
    End Class

    Public Class Worksheet
        Friend ReadOnly Rows As New List(Of Object())

        ''' <summary>The cell at a 1-based row and column; its Value is Nothing past the data.</summary>
        Public ReadOnly Property Cells(ByVal row As Integer, ByVal column As Integer) As Range
            Get
                Dim cell As New Range
                If row <= Rows.Count AndAlso column <= Rows(row - 1).Length Then cell.Value = Rows(row - 1)(column - 1)
                Return cell
            End Get
        End Property
    End Class

    Public Class Range
        Public Property Value As Object
    End Class

End Namespace
