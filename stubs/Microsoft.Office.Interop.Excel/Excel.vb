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
        Workbooks = New Workbooks(Me)
    End Sub

    Public Sub Quit()
    End Sub
End Class

Public Class Workbooks
    Private ReadOnly app As Application

    Friend Sub New(ByVal app As Application)
        Me.app = app
    End Sub

    Public Function Add() As Workbook
        Return New Workbook(app)
    End Function
End Class

Public Class Workbook
    Private ReadOnly app As Application
    Public ReadOnly Property ActiveSheet As New Worksheet

    Friend Sub New(ByVal app As Application)
        Me.app = app
    End Sub

    ''' <summary>
    ''' As Excel does, a name without a folder goes into DefaultFilePath and a name without an
    ''' extension gets ".xlsx".
    ''' </summary>
    Public Sub SaveAs(ByVal Filename As String)
        If Path.GetExtension(Filename) = "" Then Filename &= ".xlsx"
        If Path.GetDirectoryName(Filename) = "" Then Filename = Path.Combine(app.DefaultFilePath, Filename)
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
