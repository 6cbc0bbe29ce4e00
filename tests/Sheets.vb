Imports NPOI.SS.UserModel
''' <summary>
''' Writes a test's source workbook and reads back what a job wrote, through NPOI.
''' </summary>
Public Module Sheets
    Public Sub WriteSheet(ByVal file As String, ParamArray rows As Object()())
        WriteSheet(file, "Sheet1", rows)
    End Sub

    Public Sub WriteSheet(ByVal file As String, ByVal name As String, ParamArray rows As Object()())
        Dim book As IWorkbook = If(file.EndsWith(".xlsx"), New NPOI.XSSF.UserModel.XSSFWorkbook(), New NPOI.HSSF.UserModel.HSSFWorkbook())
        Dim sheet = book.CreateSheet(name)
        For r = 0 To rows.Length - 1
            Dim row = sheet.CreateRow(r)
            For c = 0 To rows(r).Length - 1
                If TypeOf rows(r)(c) Is Double Then row.CreateCell(c).SetCellValue(CDbl(rows(r)(c))) Else row.CreateCell(c).SetCellValue(CStr(rows(r)(c)))
            Next
        Next
        Using stream As New FileStream(file, FileMode.Create)
            book.Write(stream)
        End Using
    End Sub

    ''' <summary>
    ''' Each row of the first sheet as its cells' text joined by commas, empty cells at its end left out.
    ''' </summary>
    Public Function ReadSheet(ByVal file As String) As String()
        Using stream As New FileStream(file, FileMode.Open, FileAccess.Read)
            Dim sheet = WorkbookFactory.Create(stream).GetSheetAt(0)
            Dim format As New DataFormatter()
            Return Enumerable.Range(0, sheet.LastRowNum + 1).Select(
                Function(r) If(sheet.GetRow(r) Is Nothing, "", String.Join(",", Enumerable.Range(0, sheet.GetRow(r).LastCellNum).Select(
                    Function(c) format.FormatCellValue(sheet.GetRow(r).GetCell(c)))).TrimEnd(","c))).ToArray()
        End Using
    End Function
End Module
