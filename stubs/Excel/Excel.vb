' Stand-in for Microsoft Excel's automation interface (Microsoft.Office.Interop.Excel), which needs
' Excel and COM. It holds only the members the program calls, and reads and writes real .xls and
' .xlsx files through NPOI.
Imports System.IO
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util

Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks

        ''' <summary>
        ''' Does nothing here, unlike Excel, which shuts the application down.
        ''' </summary>
        Public Sub Quit()
        End Sub
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Workbooks
        Public Function Open(ByVal Filename As String) As Workbook
            Return New Workbook(Filename)
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly path As String
        Friend ReadOnly Book As IWorkbook
        ''' <summary>
        ''' One style for each font colour used, keyed by the colour.
        ''' </summary>
        Friend ReadOnly Styles As New Dictionary(Of Integer, ICellStyle)

        Friend Sub New(ByVal filename As String)
            path = filename
            Using stream As New FileStream(filename, FileMode.Open, FileAccess.Read)
                Book = WorkbookFactory.Create(stream)
            End Using
        End Sub

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return New Worksheet(Me, Book.GetSheetAt(Book.ActiveSheetIndex))
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return New Sheets(Me)
            End Get
        End Property

        Public Sub Save()
            Using stream As New FileStream(path, FileMode.Create, FileAccess.Write)
                Book.Write(stream)
            End Using
        End Sub

        Public Sub Close()
            Book.Close()
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly owner As Workbook

        Friend Sub New(ByVal book As Workbook)
            owner = book
        End Sub

        ''' <summary>
        ''' The index is always taken as a sheet name, so 1 looks for a sheet named 1, whereas Excel
        ''' takes a number as a position.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
            Get
                Dim sheet As ISheet = owner.Book.GetSheet(CStr(Index))
                If sheet Is Nothing Then Throw New Global.System.Runtime.InteropServices.COMException("Invalid index.", &H8002000B)
                Return New Worksheet(owner, sheet)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Private ReadOnly owner As Workbook
        Private ReadOnly sheet As ISheet

        Friend Sub New(ByVal book As Workbook, ByVal data As ISheet)
            owner = book
            sheet = data
        End Sub

        Public ReadOnly Property Range(ByVal Cell1 As Object) As Range
            Get
                Return New Range(owner, sheet, New CellReference(CStr(Cell1)))
            End Get
        End Property
    End Class

    Public Class Range
        Private ReadOnly sheet As ISheet
        Private ReadOnly address As CellReference

        Public ReadOnly Property Font As Font

        Friend Sub New(ByVal book As Workbook, ByVal data As ISheet, ByVal cell As CellReference)
            sheet = data
            address = cell
            Font = New Font(book, Me)
        End Sub

        ''' <summary>
        ''' The cell, made when it is first written.
        ''' </summary>
        Friend Function Cell() As ICell
            Dim row As IRow = If(sheet.GetRow(address.Row), sheet.CreateRow(address.Row))
            Return If(row.GetCell(address.Col), row.CreateCell(address.Col))
        End Function

        ''' <summary>
        ''' An empty cell reads as Nothing, a number as Double, text as String.
        ''' </summary>
        Public Property Value As Object
            Get
                Dim found As ICell = sheet.GetRow(address.Row)?.GetCell(address.Col)
                If found Is Nothing Then Return Nothing
                Select Case If(found.CellType = CellType.Formula, found.CachedFormulaResultType, found.CellType)
                    ' A date cell reads as Double here, where Excel's Value gives a Date.
                    Case CellType.Numeric
                        Return found.NumericCellValue
                    Case CellType.String
                        Return found.StringCellValue
                    Case CellType.Boolean
                        Return found.BooleanCellValue
                    Case Else
                        Return Nothing
                End Select
            End Get
            Set(ByVal v As Object)
                If v Is Nothing OrElse TypeOf v Is DBNull Then
                    Cell().SetCellType(CellType.Blank)
                ElseIf TypeOf v Is Boolean Then
                    Cell().SetCellValue(CBool(v))
                ElseIf TypeOf v Is String OrElse Not IsNumeric(v) Then
                    Cell().SetCellValue(CStr(v))
                Else
                    Cell().SetCellValue(CDbl(v))
                End If
            End Set
        End Property
    End Class

    Public Class Font
        Private ReadOnly owner As Workbook
        Private ReadOnly range As Range

        Friend Sub New(ByVal book As Workbook, ByVal cells As Range)
            owner = book
            range = cells
        End Sub

        ''' <summary>
        ''' The colour as ColorTranslator.ToOle gives it, red in the low byte.
        ''' </summary>
        Public WriteOnly Property Color As Object
            Set(ByVal v As Object)
                Dim ole As Integer = CInt(v)
                If Not owner.Styles.ContainsKey(ole) Then
                    Dim rgb As Byte() = {CByte(ole And &HFF), CByte((ole >> 8) And &HFF), CByte((ole >> 16) And &HFF)}
                    Dim newFont As IFont = owner.Book.CreateFont()
                    If TypeOf newFont Is NPOI.XSSF.UserModel.XSSFFont Then
                        CType(newFont, NPOI.XSSF.UserModel.XSSFFont).SetColor(New NPOI.XSSF.UserModel.XSSFColor(rgb))
                    Else
                        newFont.Color = CType(owner.Book, NPOI.HSSF.UserModel.HSSFWorkbook).GetCustomPalette().FindSimilarColor(rgb(0), rgb(1), rgb(2)).Indexed
                    End If
                    Dim style As ICellStyle = owner.Book.CreateCellStyle()
                    style.SetFont(newFont)
                    owner.Styles(ole) = style
                End If
                ' The cell gets a style holding only this font, so its other formatting is lost,
                ' whereas Excel changes just the font colour.
                range.Cell().CellStyle = owner.Styles(ole)
            End Set
        End Property
    End Class

End Namespace
