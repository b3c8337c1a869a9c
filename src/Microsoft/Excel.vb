' Stand-in for the Excel automation classes that ExportToExcel calls. These machines have no
' Office, so the workbook is written as a real .xlsx file by ClosedXML.
Namespace Microsoft
    ''' <summary>
    ''' These nested Friend classes sit inside ThermoBarScancombined, so the names starting with
    ''' Microsoft.Office.Interop.Excel in ExportToExcel resolve to them first.
    ''' </summary>
    Friend Class Office
        Friend Class Interop
            Friend Class Excel
                Friend Class Application
                    ''' <summary>
                    ''' Excel's Workbooks collection; its Add is the only member called.
                    ''' </summary>
                    Public Function Workbooks() As Application
                        Return Me
                    End Function

                    ''' <summary>
                    ''' A new workbook holds one empty sheet, named as Excel names it.
                    ''' </summary>
                    Public Function Add(ByVal template As Object) As Workbook
                        Dim book As New ClosedXML.Excel.XLWorkbook()
                        book.AddWorksheet("Sheet1")
                        Return New Workbook With {.Book = book}
                    End Function

                    Public Sub Quit()
                    End Sub
                End Class

                ''' <summary>
                ''' ApplicationClass inherits Application, so the object created with New
                ''' ApplicationClass fits the Application variable.
                ''' </summary>
                Friend Class ApplicationClass
                    Inherits Application
                End Class

                Friend Class Workbook
                    Public Book As ClosedXML.Excel.XLWorkbook

                    Public Function Sheets(ByVal name As String) As Worksheet
                        Return New Worksheet With {.Sheet = Book.Worksheet(name)}
                    End Function

                    Public Sub Close()
                        Book.Dispose()
                    End Sub
                End Class

                Friend Class Worksheet
                    Public Sheet As ClosedXML.Excel.IXLWorksheet

                    Public WriteOnly Property Cells(ByVal row As Integer, ByVal column As Integer) As Object
                        Set(ByVal value As Object)
                            Sheet.Cell(row, column).Value = ClosedXML.Excel.XLCellValue.FromObject(value)
                        End Set
                    End Property

                    Public Sub SaveAs(ByVal path As String)
                        Sheet.Workbook.SaveAs(path)
                    End Sub
                End Class
            End Class
        End Class
    End Class
End Namespace
