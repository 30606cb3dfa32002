' Stand-in for Microsoft.Office.Interop.Excel: there is no Excel and no COM here. It keeps only the
' members that frmMenu calls, and saves a workbook as plain text, one line a row.
Imports System.IO
Imports System.Runtime.InteropServices

<ProgId("Excel.Application")>
Public Class Application
    Public ReadOnly Property Name As String = "Microsoft Excel"
    Public Property DefaultFilePath As String = ""
    Public ReadOnly Property Workbooks As Workbooks

    Public Sub New()
        Workbooks = New Workbooks
    End Sub

    Public Sub Quit()
    End Sub
End Class

Public Class Workbooks
    Public Function Add() As Workbook
        Return New Workbook
    End Function
End Class

Public Class Workbook
    Public ReadOnly Property ActiveSheet As New Worksheet

    ''' <summary>
    ''' As Excel does, a name without a folder goes into the current folder, not DefaultFilePath,
    ''' and a name without an extension gets ".xlsx". Excel takes Windows paths, so "\" separates
    ''' folders.
    ''' </summary>
    Public Sub SaveAs(ByVal Filename As String)
        If Path.GetExtension(Filename) = "" Then Filename &= ".xlsx"
        Filename = Filename.Replace("\"c, Path.DirectorySeparatorChar)
        Dim lineas As New List(Of String)
        For Each fila In ActiveSheet.celdas
            lineas.Add(String.Join(vbTab, fila.Value.Values.Select(Function(celda) celda.Formula)))
        Next
        File.WriteAllLines(Filename, lineas)
    End Sub
End Class

Public Class Worksheet
    Friend ReadOnly celdas As New SortedDictionary(Of Integer, SortedDictionary(Of Integer, Range))

    Public ReadOnly Property Cells(ByVal row As Integer, ByVal column As Integer) As Range
        Get
            If Not celdas.ContainsKey(row) Then celdas(row) = New SortedDictionary(Of Integer, Range)
            If Not celdas(row).ContainsKey(column) Then celdas(row)(column) = New Range
            Return celdas(row)(column)
        End Get
    End Property
End Class

Public Class Range
    Public Property Formula As String = ""
End Class
