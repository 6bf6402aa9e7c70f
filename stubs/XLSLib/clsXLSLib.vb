' Replacement for the XLSLib library, which no package registry serves: reads Excel sheets through
' the ExcelDataReader package (.xlsx and .xls).
Public Class clsXLSLib
    ''' <summary>
    ''' The first sheet of the file as a table. With header True its first row gives the column names;
    ''' every further row is one DataRow. A file that can't be read throws.
    ''' </summary>
    Public Function Get_Excel(ByVal file As String, ByVal header As Boolean) As DataTable
        Dim table As New DataTable
        Using stream As IO.Stream = IO.File.OpenRead(file), reader = ExcelReaderFactory.CreateReader(stream)
            While reader.Read()
                Dim values(reader.FieldCount - 1) As Object
                For i As Integer = 0 To values.Length - 1
                    values(i) = reader.GetValue(i)
                Next
                If header Then
                    For Each name As Object In values
                        table.Columns.Add(If(name, "").ToString())
                    Next
                    header = False
                Else
                    For i As Integer = table.Columns.Count To values.Length - 1
                        table.Columns.Add()
                    Next
                    table.Rows.Add(values)
                End If
            End While
        End Using
        Return table
    End Function
End Class
