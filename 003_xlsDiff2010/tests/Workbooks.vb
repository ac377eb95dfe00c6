Imports System.IO
Imports NPOI.HSSF.UserModel
Imports NPOI.HSSF.Util
Imports NPOI.SS.UserModel

''' <summary>Makes the workbooks the tests compare, and reads the marked copies back.</summary>
Friend Module Workbooks

    ''' <summary>
    ''' Writes an .xls with one sheet for each "name=cells": rows split by ";", cells by ",", a
    ''' cell that reads as a number stored as one, an empty one left out, one marked "*" filled
    ''' yellow.
    ''' </summary>
    Public Sub MakeBook(ByVal path As String, ByVal ParamArray sheets() As String)
        Dim book As New HSSFWorkbook()
        ' One yellow style shared by every cell marked "*".
        Dim yellow As ICellStyle = book.CreateCellStyle()
        yellow.FillForegroundColor = HSSFColor.Yellow.Index
        yellow.FillPattern = FillPattern.SolidForeground
        For Each text As String In sheets
            Dim parts() As String = text.Split("="c)
            Dim sheet As ISheet = book.CreateSheet(parts(0))
            ' A sheet given as "name=" is created but gets no rows.
            If parts(1) = "" Then Continue For
            Dim rows() As String = parts(1).Split(";"c)
            For y As Integer = 0 To rows.Length - 1
                Dim row As IRow = sheet.CreateRow(y)
                Dim cells() As String = rows(y).Split(","c)
                For x As Integer = 0 To cells.Length - 1
                    Dim number As Double
                    ' An empty cell is skipped but still uses up its position, so "1,,3" puts 3 at
                    ' column 2.
                    If cells(x) = "" Then Continue For
                    Dim cell As ICell = row.CreateCell(x)
                    If cells(x).StartsWith("*") Then cell.CellStyle = yellow
                    ' The "*" only picks the style: "*3" becomes the number 3 filled yellow, and
                    ' "*z" becomes the text z filled yellow.
                    If Double.TryParse(cells(x).TrimStart("*"c), number) Then
                        cell.SetCellValue(number)
                    Else
                        cell.SetCellValue(cells(x).TrimStart("*"c))
                    End If
                Next
            Next
        Next
        Using stream As New FileStream(path, FileMode.Create)
            book.Write(stream)
        End Using
    End Sub

    Public Function ReadBook(ByVal path As String) As HSSFWorkbook
        Using stream As New FileStream(path, FileMode.Open, FileAccess.Read)
            ' The whole book is read in the constructor, so the stream can close before the book
            ' is used.
            Return New HSSFWorkbook(stream)
        End Using
    End Function

    Public Function SheetNames(ByVal book As HSSFWorkbook) As String()
        Return Enumerable.Range(0, book.NumberOfSheets).Select(Function(i) book.GetSheetName(i)).ToArray()
    End Function

    ''' <summary>The cells of a sheet filled solid yellow, as "column,row".</summary>
    Public Function YellowCells(ByVal sheet As ISheet) As String()
        Dim found As New List(Of String)
        ' Rows that were never made come back as Nothing and are skipped.
        For Each row As IRow In Enumerable.Range(0, sheet.LastRowNum + 1).Select(Function(y) sheet.GetRow(y)).Where(Function(r) r IsNot Nothing)
            For Each cell As ICell In row.Cells
                ' A cell in column 1, row 0 gives "1,0".
                If cell.CellStyle.FillPattern = FillPattern.SolidForeground AndAlso cell.CellStyle.FillForegroundColor = HSSFColor.Yellow.Index Then
                    found.Add(cell.ColumnIndex & "," & cell.RowIndex)
                ElseIf cell.CellStyle.FillPattern <> FillPattern.NoFill Then
                    ' Any other fill is listed in its own form, so an exact comparison of arrays
                    ' fails on it.
                    found.Add("other fill at " & cell.ColumnIndex & "," & cell.RowIndex)
                End If
            Next
        Next
        Return found.ToArray()
    End Function

End Module
