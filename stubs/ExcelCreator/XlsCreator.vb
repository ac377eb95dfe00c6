' Stand-in for XlsCreator, the commercial .xls component that xlsDiff2010's formMain uses as Xls1
' and that no registry serves: only the members formMain calls, with the file work handed on to
' NPOI (HSSF).
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports NPOI.HSSF.UserModel
Imports NPOI.HSSF.Util
Imports NPOI.SS.UserModel

Namespace ExcelCreator

    Public Enum xlColor
        xcDefault = 0
        xcYellow = 13
    End Enum

    ''' <summary>
    ''' Opens .xls books and works on the selected one: its selected sheet, that sheet's cells.
    ''' </summary>
    Public Class XlsCreator
        Inherits Component

        Private ReadOnly books As New Dictionary(Of Integer, Book)
        Private lastId As Integer
        Private book As Book

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub OpenBook(ByVal file As String, ByVal overlay As String)
            book = New Book(file)
        End Sub

        ''' <summary>Closes the selected book, writing it back to its file when save is True.</summary>
        Public Sub CloseBook(ByVal save As Boolean)
            book.Close(save)
            book = Nothing
        End Sub

        ''' <summary>Opens one more book and gives its id for SelectBook and CloseBookEx.</summary>
        Public Sub OpenBookEx(ByVal file As String, ByVal overlay As String, ByRef id As Integer)
            book = New Book(file)
            lastId += 1
            books.Add(lastId, book)
            id = lastId
        End Sub

        Public Sub SelectBook(ByVal id As Integer)
            book = books(id)
        End Sub

        Public Sub CloseBookEx(ByVal save As Boolean, ByVal id As Integer)
            books(id).Close(save)
            If book Is books(id) Then book = Nothing
            books.Remove(id)
        End Sub

        Public ReadOnly Property SheetCount() As Integer
            Get
                Return book.Workbook.NumberOfSheets
            End Get
        End Property

        ''' <summary>The selected sheet, from 0.</summary>
        Public Property SheetNo() As Integer
            Get
                Return book.SheetNo
            End Get
            Set(ByVal value As Integer)
                book.SheetNo = value
            End Set
        End Property

        Public Property SheetName() As String
            Get
                Return book.Workbook.GetSheetName(book.SheetNo)
            End Get
            Set(ByVal value As String)
                book.Workbook.SetSheetName(book.SheetNo, value)
            End Set
        End Property

        ''' <summary>The sheet that the saved file opens at.</summary>
        Public Property ActiveSheet() As Integer
            Get
                Return book.Workbook.ActiveSheetIndex
            End Get
            Set(ByVal value As Integer)
                book.Workbook.SetActiveSheet(value)
                book.Workbook.SetSelectedTab(value)
            End Set
        End Property

        ''' <summary>
        ''' The last column (Width) and row (Height) index holding data on the selected sheet, from
        ''' 0; Width is -1 when the sheet holds none.
        ''' </summary>
        Public Function MaxData(ByVal point As Integer) As Size
            Dim last As New Size(-1, -1)
            Dim sheet As ISheet = book.Sheet
            For rowNo As Integer = sheet.FirstRowNum To sheet.LastRowNum
                Dim row As IRow = sheet.GetRow(rowNo)
                If row Is Nothing Then Continue For
                For Each cell As ICell In row.Cells
                    If cell.CellType <> CellType.Blank Then
                        last.Width = Math.Max(last.Width, cell.ColumnIndex)
                        last.Height = Math.Max(last.Height, rowNo)
                    End If
                Next
            Next
            Return last
        End Function

        ''' <summary>The cell at column x, row y of the selected sheet.</summary>
        Public Function Pos(ByVal x As Integer, ByVal y As Integer) As CellPos
            Return New CellPos(book, x, y)
        End Function
    End Class

    Public Class CellPos
        Private ReadOnly book As Book
        Private ReadOnly x, y As Integer

        Friend Sub New(ByVal book As Book, ByVal x As Integer, ByVal y As Integer)
            Me.book = book
            Me.x = x
            Me.y = y
        End Sub

        ''' <summary>The cell's number, text or boolean; Nothing when it is empty.</summary>
        Public ReadOnly Property Value() As Object
            Get
                Dim cell As ICell = book.GetCell(x, y)
                If cell Is Nothing Then Return Nothing
                Dim type As CellType = cell.CellType
                If type = CellType.Formula Then type = cell.CachedFormulaResultType
                Select Case type
                    Case CellType.Numeric
                        Return cell.NumericCellValue
                    Case CellType.String
                        Return cell.StringCellValue
                    Case CellType.Boolean
                        Return cell.BooleanCellValue
                End Select
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property Attr() As CellAttr
            Get
                Return New CellAttr(Me)
            End Get
        End Property

        Friend Sub SetFill(ByVal color As xlColor)
            book.SetFill(x, y, color)
        End Sub
    End Class

    Public Class CellAttr
        Private ReadOnly cell As CellPos

        Friend Sub New(ByVal cell As CellPos)
            Me.cell = cell
        End Sub

        ''' <summary>xcYellow fills the cell solid yellow, xcDefault clears its fill.</summary>
        Public WriteOnly Property BackColor() As xlColor
            Set(ByVal value As xlColor)
                cell.SetFill(value)
            End Set
        End Property
    End Class

    ''' <summary>A book read from its file, kept in memory until it is closed.</summary>
    Friend Class Book
        Public ReadOnly File As String
        Public ReadOnly Workbook As HSSFWorkbook
        Public SheetNo As Integer
        ' Cell styles made by SetFill, by the style they copy and the fill they were made for, so
        ' that cells of one style share one filled style.
        Private ReadOnly fills As New Dictionary(Of String, ICellStyle)

        Public Sub New(ByVal file As String)
            Me.File = file
            Using stream As New FileStream(file, FileMode.Open, FileAccess.Read)
                Workbook = New HSSFWorkbook(stream)
            End Using
        End Sub

        Public ReadOnly Property Sheet() As ISheet
            Get
                Return Workbook.GetSheetAt(SheetNo)
            End Get
        End Property

        ''' <summary>The cell at column x, row y of the selected sheet; Nothing when it was never made.</summary>
        Public Function GetCell(ByVal x As Integer, ByVal y As Integer) As ICell
            Dim row As IRow = Sheet.GetRow(y)
            Return If(row Is Nothing, Nothing, row.GetCell(x))
        End Function

        ''' <summary>Gives the cell its style with the fill changed; its other formatting stays.</summary>
        Public Sub SetFill(ByVal x As Integer, ByVal y As Integer, ByVal color As xlColor)
            Dim cell As ICell = GetCell(x, y)
            If cell Is Nothing Then
                If color = xlColor.xcDefault Then Return
                cell = If(Sheet.GetRow(y), Sheet.CreateRow(y)).CreateCell(x)
            End If
            If color = xlColor.xcDefault And cell.CellStyle.FillPattern = FillPattern.NoFill Then Return
            Dim key As String = cell.CellStyle.Index & "," & color
            Dim style As ICellStyle = Nothing
            If Not fills.TryGetValue(key, style) Then
                style = Workbook.CreateCellStyle()
                style.CloneStyleFrom(cell.CellStyle)
                If color = xlColor.xcYellow Then
                    style.FillForegroundColor = HSSFColor.Yellow.Index
                    style.FillPattern = FillPattern.SolidForeground
                Else
                    style.FillPattern = FillPattern.NoFill
                End If
                fills.Add(key, style)
            End If
            cell.CellStyle = style
        End Sub

        Public Sub Close(ByVal save As Boolean)
            If save Then
                Using stream As New FileStream(File, FileMode.Create, FileAccess.Write)
                    Workbook.Write(stream)
                End Using
            End If
            Workbook.Close()
        End Sub
    End Class

End Namespace
