' STAND-IN for Microsoft Excel as the program reaches it through Microsoft.Office.Interop.Excel.
' There is no Excel and no COM here, so this holds only the members that the Import buttons call
' and does their work on the .xls file itself through NPOI. Close writes the workbook back to its
' file unless SaveChanges is False; without it, that is the answer this workflow needs at Excel's
' save prompt.
Imports System.IO
Imports System.Runtime.InteropServices
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util

Namespace Global.Microsoft.Office.Interop.Excel

    Public Enum XlAutoFilterOperator
        xlAnd = 1
    End Enum

    Public Enum XlCellType
        xlCellTypeVisible = 12
    End Enum

    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks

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
        Private ReadOnly book As IWorkbook
        Private ReadOnly sheets As New List(Of Worksheet)

        Friend Sub New(ByVal path As String)
            Me.path = path
            Using file As New FileStream(path, FileMode.Open, FileAccess.Read)
                book = New HSSFWorkbook(file)
            End Using
            For i As Integer = 0 To book.NumberOfSheets - 1
                sheets.Add(New Worksheet(book.GetSheetAt(i)))
            Next
        End Sub

        ''' <summary>A sheet by its number, counted from 1, or by its name; a missing name throws.</summary>
        Public ReadOnly Property Worksheets(ByVal index As Object) As Object
            Get
                If TypeOf index Is String Then Return sheets.First(Function(s) s.Name = CStr(index))
                Return sheets(CInt(index) - 1)
            End Get
        End Property

        Public Sub Close(Optional ByVal SaveChanges As Boolean = True)
            If Not SaveChanges Then Return
            Using file As New FileStream(path, FileMode.Create)
                book.Write(file)
            End Using
        End Sub
    End Class

    Public Class Worksheet
        Friend ReadOnly Sheet As ISheet
        Friend ReadOnly Hidden As New HashSet(Of Integer)

        Friend Sub New(ByVal sheet As ISheet)
            Me.Sheet = sheet
        End Sub

        Public Property Name As String
            Get
                Return Sheet.SheetName
            End Get
            Set(ByVal value As String)
                Sheet.Workbook.SetSheetName(Sheet.Workbook.GetSheetIndex(Sheet), value)
            End Set
        End Property

        ''' <summary>An address such as "A1:B2", with or without $.</summary>
        Public ReadOnly Property Range(ByVal address As String) As Range
            Get
                Dim corners As String() = address.Replace("$", "").Split(":"c)
                Dim first As New CellReference(corners(0)), last As New CellReference(corners(corners.Length - 1))
                Return New Range(Me, Enumerable.Range(first.Row, last.Row - first.Row + 1), first.Col, last.Col)
            End Get
        End Property

        Public WriteOnly Property Cells(ByVal row As Integer, ByVal column As Integer) As Object
            Set(ByVal value As Object)
                Dim sheetRow As IRow = If(Sheet.GetRow(row - 1), Sheet.CreateRow(row - 1))
                sheetRow.CreateCell(column - 1).SetCellValue(CStr(value))
            End Set
        End Property

        ''' <summary>Removes the rows (numbered from 0) and moves the rows below them up.</summary>
        Friend Sub DeleteRows(ByVal rows As IEnumerable(Of Integer))
            Dim gone As List(Of Integer) = rows.Distinct().OrderBy(Function(r) r).ToList()
            Dim lastRow As Integer = Sheet.LastRowNum
            For Each r As Integer In gone
                Dim row As IRow = Sheet.GetRow(r)
                If row IsNot Nothing Then Sheet.RemoveRow(row)
            Next
            ' The rows between two deleted ones move up by the number of deleted rows above them.
            For i As Integer = 0 To gone.Count - 1
                Dim first As Integer = gone(i) + 1
                Dim last As Integer = If(i < gone.Count - 1, gone(i + 1) - 1, lastRow)
                If first <= last Then Sheet.ShiftRows(first, last, -(i + 1))
            Next
            ' NPOI leaves an empty row where the last rows moved away from.
            For r As Integer = lastRow - gone.Where(Function(g) g <= lastRow).Count() + 1 To lastRow
                Dim row As IRow = Sheet.GetRow(r)
                If row IsNot Nothing Then Sheet.RemoveRow(row)
            Next
            Hidden.Clear()
        End Sub
    End Class

    Public Class Range
        Private ReadOnly owner As Worksheet
        Private ReadOnly rowNumbers As List(Of Integer)
        Private ReadOnly firstColumn As Integer, lastColumn As Integer

        Friend Sub New(ByVal owner As Worksheet, ByVal rowNumbers As IEnumerable(Of Integer), ByVal firstColumn As Integer, ByVal lastColumn As Integer)
            Me.owner = owner
            Me.rowNumbers = rowNumbers.ToList()
            Me.firstColumn = firstColumn
            Me.lastColumn = lastColumn
        End Sub

        Public Function Offset(ByVal RowOffset As Integer, Optional ByVal ColumnOffset As Integer = 0) As Range
            Return New Range(owner, rowNumbers.Select(Function(r) r + RowOffset), firstColumn + ColumnOffset, lastColumn + ColumnOffset)
        End Function

        Public Function Resize(ByVal RowSize As Integer) As Range
            Return New Range(owner, Enumerable.Range(rowNumbers(0), RowSize), firstColumn, lastColumn)
        End Function

        ''' <summary>Only Rows.Count is called: the range itself, whose Count is its number of rows.</summary>
        Public ReadOnly Property Rows As Range
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return rowNumbers.Count
            End Get
        End Property

        ''' <summary>
        ''' Criteria1 "=text": hides the rows whose Field-th cell does not show that text. The range's
        ''' first row is the filter's header and stays visible.
        ''' </summary>
        Public Function AutoFilter(ByVal Field As Integer, ByVal Criteria1 As String, ByVal [Operator] As XlAutoFilterOperator) As Object
            Dim formatter As New DataFormatter()
            For Each r As Integer In rowNumbers.Skip(1)
                Dim row As IRow = owner.Sheet.GetRow(r)
                Dim text As String = If(row Is Nothing, "", formatter.FormatCellValue(row.GetCell(firstColumn + Field - 1)))
                If String.Equals(text, Criteria1.Substring(1), StringComparison.OrdinalIgnoreCase) Then owner.Hidden.Remove(r) Else owner.Hidden.Add(r)
            Next
            Return True
        End Function

        Public Function SpecialCells(ByVal Type As XlCellType) As Range
            Dim visible As List(Of Integer) = rowNumbers.Where(Function(r) Not owner.Hidden.Contains(r)).ToList()
            If visible.Count = 0 Then Throw New COMException("No cells were found.")
            Return New Range(owner, visible, firstColumn, lastColumn)
        End Function

        Public ReadOnly Property EntireRow As Range
            Get
                Return New Range(owner, rowNumbers, 0, 255)
            End Get
        End Property

        Public Function Delete() As Object
            owner.DeleteRows(rowNumbers)
            Return True
        End Function
    End Class
End Namespace
