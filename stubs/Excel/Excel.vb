' Stand-in for Microsoft.Office.Interop.Excel (Excel's interop assembly, not served): keeps the values written to
' the sheet and, when Excel is made visible, saves each sheet as a tab-separated text file in the temp folder.
Imports System.IO
Imports System.Runtime.InteropServices

''' <summary>
''' Setting Visible to True does not show anything here; it writes every sheet of every workbook to
''' a text file, where Excel opens its window.
''' </summary>
<ProgId("Excel.Application")>
Public Class Application
    Public ReadOnly Property Workbooks As New Workbooks
    Private _Visible As Boolean

    Public Property Visible As Boolean
        Get
            Return _Visible
        End Get
        Set(value As Boolean)
            _Visible = value
            If value Then
                For Each wb As Workbook In Workbooks
                    wb.Sheets.ForEach(Sub(ws) ws.SaveText())
                Next
            End If
        End Set
    End Property

    Public Sub Quit()
        Workbooks.Clear()
    End Sub
End Class

Public Class Workbooks
    Inherits List(Of Workbook)

    Public Overloads Function Add() As Workbook
        Add = New Workbook
        MyBase.Add(Add)
    End Function
End Class

Public Class Workbook
    Friend ReadOnly Sheets As New List(Of Worksheet) From {New Worksheet}

    Public ReadOnly Property Worksheets(Index As Integer) As Worksheet
        Get
            Return Sheets(Index - 1)
        End Get
    End Property

    Public Sub Activate()
    End Sub

    Public Sub Close(Optional SaveChanges As Object = Nothing)
        Sheets.Clear()
    End Sub
End Class

Public Class Worksheet
    Friend ReadOnly Values As New Dictionary(Of (Row As Integer, Column As Integer), Object)
    Public ReadOnly Property PageSetup As New PageSetup

    Public ReadOnly Property Cells(RowIndex As Integer, ColumnIndex As Integer) As Range
        Get
            Return New Range(Me, RowIndex, ColumnIndex, 1, 1)
        End Get
    End Property

    Public ReadOnly Property Columns(Index As Integer) As Range
        Get
            Return New Range(Me, 1, Index, 1048576, 1) ' a whole column of the sheet
        End Get
    End Property

    ''' <summary>Cell1 is an A1 address ("A2") or a Range; Cell2 a Range for the opposite corner.</summary>
    Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
        Get
            ' Only a single address such as "A2" is parsed here, and Cell2 counts only as a Range.
            ' Excel also takes an address such as "A1:B2" and a string for Cell2.
            Dim first As Range = TryCast(Cell1, Range)
            If first Is Nothing Then
                Dim col As Integer = 0, pos As Integer = 0
                Do While Char.IsLetter(Cell1(pos))
                    col = col * 26 + Asc(Char.ToUpper(Cell1(pos))) - 64
                    pos += 1
                Loop
                first = Cells(CInt(Cell1.Substring(pos)), col)
            End If
            Dim last As Range = If(TryCast(Cell2, Range), first)
            Return New Range(Me, first.Row, first.Column, last.Row - first.Row + 1, last.Column - first.Column + 1)
        End Get
    End Property

    Public Sub Activate()
    End Sub

    Friend Sub SaveText()
        Dim sb As New Text.StringBuilder
        For r As Integer = 1 To Values.Keys.Select(Function(k) k.Row).DefaultIfEmpty.Max
            For c As Integer = 1 To Values.Keys.Select(Function(k) k.Column).DefaultIfEmpty.Max
                Dim v As Object = Nothing
                Values.TryGetValue((r, c), v)
                sb.Append(If(c > 1, vbTab, "")).Append(v)
            Next
            sb.AppendLine()
        Next
        File.WriteAllText(Path.Combine(Path.GetTempPath(), "Excel_" & Guid.NewGuid.ToString("N") & ".txt"), sb.ToString)
    End Sub
End Class

Public Class Range
    Private ReadOnly _Sheet As Worksheet
    Friend ReadOnly Row, Column, Rows, Columns As Integer
    Public Property HorizontalAlignment As XlHAlign
    Public Property NumberFormat As Object
    Public ReadOnly Property Interior As New Interior
    Public ReadOnly Property Font As New Font

    Friend Sub New(Sheet As Worksheet, Row As Integer, Column As Integer, Rows As Integer, Columns As Integer)
        _Sheet = Sheet
        Me.Row = Row
        Me.Column = Column
        Me.Rows = Rows
        Me.Columns = Columns
    End Sub

    ''' <summary>A 2D array is written cell by cell from its 0,0 element; any other value goes into every cell.</summary>
    Public Property Value As Object
        Get
            ' Reading gives only the top-left cell's value, where Excel returns a 2D array for a
            ' range of several cells.
            Dim v As Object = Nothing
            _Sheet.Values.TryGetValue((Row, Column), v)
            Return v
        End Get
        Set(value As Object)
            For r As Integer = 0 To Rows - 1
                For c As Integer = 0 To Columns - 1
                    Dim v As Object = If(TypeOf value Is Array, CType(value, Array).GetValue(r, c), value)
                    If v Is Nothing Then
                        _Sheet.Values.Remove((Row + r, Column + c))
                    Else
                        _Sheet.Values((Row + r, Column + c)) = v
                    End If
                Next
            Next
        End Set
    End Property

    Public Function Resize(RowSize As Integer, ColumnSize As Integer) As Range
        Return New Range(_Sheet, Row, Column, RowSize, ColumnSize)
    End Function

    ''' <summary>
    ''' Does nothing here, where Excel sizes the columns to fit their contents.
    ''' </summary>
    Public Sub AutoFit()
    End Sub

    Public ReadOnly Property Borders(Index As XlBordersIndex) As Border
        Get
            ' Each call gives a new Border whose settings are dropped, where Excel draws that
            ' border on the range.
            Return New Border
        End Get
    End Property
End Class

Public Class PageSetup
    Public Property Orientation As XlPageOrientation
End Class

Public Class Interior
    Public Property ColorIndex As Object
End Class

Public Class Font
    Public Property Bold As Object
End Class

Public Class Border
    Public Property LineStyle As XlLineStyle
    Public Property Weight As XlBorderWeight
End Class

Public Enum XlPageOrientation
    xlLandscape
End Enum

Public Enum XlHAlign
    xlHAlignLeft
    xlHAlignCenter
    xlHAlignRight
End Enum

Public Enum XlBordersIndex
    xlEdgeLeft
    xlEdgeTop
    xlEdgeBottom
    xlEdgeRight
    xlInsideVertical
    xlInsideHorizontal
End Enum

Public Enum XlLineStyle
    xlContinuous
End Enum

Public Enum XlBorderWeight
    xlThin
End Enum
