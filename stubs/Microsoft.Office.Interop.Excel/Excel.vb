' Stand-in for Microsoft.Office.Interop.Excel: Excel is a host program that cannot be had here
' (there is no COM). Only the members clsExcelOut calls; the cell work is handed to ClosedXML, so a
' saved workbook holds what the program wrote. Run (macros) and Visible do nothing more.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlBorderWeight
        xlHairline = 1
        xlThin = 2
        xlMedium = -4138
        xlThick = 4
    End Enum

    Public Enum XlLineStyle
        xlContinuous = 1
    End Enum

    Public Enum XlHAlign
        xlHAlignLeft = -4131
    End Enum

    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks
        Public Property Visible As Boolean

        ' Macros are not run: there is no Excel to run them.
        Public Function Run(ByVal Macro As Object) As Object
            Return Nothing
        End Function

        Public Sub Quit()
            For Each b As Workbook In Workbooks.Opened
                b.Book.Dispose()
            Next
            Workbooks.Opened.Clear()
        End Sub
    End Class

    Public Class Workbooks
        Friend ReadOnly Opened As New List(Of Workbook)

        Public Function Open(ByVal Filename As String) As Workbook
            Dim b As New Workbook(New XLWorkbook(Filename))
            Opened.Add(b)
            Return b
        End Function
    End Class

    Public Class Workbook
        Friend ReadOnly Book As XLWorkbook

        Friend Sub New(ByVal wb As XLWorkbook)
            Book = wb
        End Sub

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return New Sheets(Book)
            End Get
        End Property

        Public Sub Close(Optional ByVal SaveChanges As Object = False)
            If CBool(SaveChanges) Then Book.Save()
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly _book As XLWorkbook

        Friend Sub New(ByVal wb As XLWorkbook)
            _book = wb
        End Sub

        ' Index is 1-based, as in Excel.
        Public ReadOnly Property Item(ByVal Index As Object) As Object
            Get
                Return New Worksheet(_book.Worksheet(CInt(Index)))
            End Get
        End Property
    End Class

    Public Class Worksheet
        Private ReadOnly _sheet As IXLWorksheet

        Friend Sub New(ByVal ws As IXLWorksheet)
            _sheet = ws
        End Sub

        Public ReadOnly Property Range(ByVal Cell1 As Object) As Range
            Get
                Return New Range(_sheet.Range(CStr(Cell1)))
            End Get
        End Property
    End Class

    Public Class Range
        Private ReadOnly _range As IXLRange

        Friend Sub New(ByVal r As IXLRange)
            _range = r
        End Sub

        ' A 2-D array fills the range from its top left cell; any other value goes to every cell.
        Public Property Value2 As Object
            Get
                Return _range.FirstCell().Value
            End Get
            Set(ByVal value As Object)
                Dim a As Array = TryCast(value, Array)
                If a IsNot Nothing AndAlso a.Rank = 2 Then
                    For r As Integer = 0 To Math.Min(a.GetUpperBound(0), _range.RowCount() - 1)
                        For c As Integer = 0 To Math.Min(a.GetUpperBound(1), _range.ColumnCount() - 1)
                            SetCell(_range.Cell(r + 1, c + 1), a.GetValue(r, c))
                        Next
                    Next
                Else
                    For Each cell As IXLCell In _range.Cells()
                        SetCell(cell, value)
                    Next
                End If
            End Set
        End Property

        Private Shared Sub SetCell(ByVal cell As IXLCell, ByVal v As Object)
            If v Is Nothing Then
                cell.Clear(XLClearOptions.Contents)
            Else
                cell.Value = v
            End If
        End Sub
    End Class

End Namespace
