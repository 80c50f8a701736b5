' Stand-in for Excel's automation objects (Microsoft.Office.Interop.Excel), which these machines lack.
' It has only the members that MeinForm calls. The workbook handed to Open is read for real with
' ExcelDataReader, and a copied range goes onto the clipboard as text: a tab between cells, a line per row.
Imports System.Collections.Generic
Imports ExcelDataReader

Namespace Global.Microsoft.Office.Interop.Excel

    Public Class Application
        Public Property Visible As Boolean = True
        Public Property DisplayAlerts As Boolean = True
        Public ReadOnly Property Workbooks As New Workbooks(Me)
        Public Property Sheets As Sheets
        Public Property ActiveSheet As Object
        Public ReadOnly Property ActiveWindow As New Window
        Public Property Selection As Object

        Public Sub Quit()
            Sheets = Nothing
            ActiveSheet = Nothing
            Selection = Nothing
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly App As Application

        Friend Sub New(app As Application)
            Me.App = app
        End Sub

        ' Reads every sheet of the workbook (.xlsx or .xls) and makes them the application's Sheets.
        Public Sub Open(Filename As String)
            Dim opened As New Sheets
            Using stream = System.IO.File.OpenRead(Filename), reader = ExcelReaderFactory.CreateReader(stream)
                Do
                    Dim sheet As New Worksheet(App, reader.Name)
                    While reader.Read()
                        Dim row(reader.FieldCount - 1) As String
                        For i = 0 To reader.FieldCount - 1
                            row(i) = Convert.ToString(reader.GetValue(i))
                        Next
                        sheet.Rows.Add(row)
                    End While
                    opened.List.Add(sheet)
                Loop While reader.NextResult()
            End Using
            App.Sheets = opened
        End Sub
    End Class

    Public Class Sheets
        Friend ReadOnly List As New List(Of Worksheet)

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ' Sheets are counted from 1, as in Excel.
        Default Public ReadOnly Property Item(Index As Integer) As Object
            Get
                Return List(Index - 1)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Private ReadOnly App As Application
        Public ReadOnly Property Name As String
        Friend ReadOnly Rows As New List(Of String())

        Friend Sub New(app As Application, name As String)
            Me.App = app
            Me.Name = name
        End Sub

        Public Sub [Select]()
            App.ActiveSheet = Me
        End Sub

        Public ReadOnly Property UsedRange As Range
            Get
                Return New Range(App, Rows)
            End Get
        End Property
    End Class

    Public Class Range
        Private ReadOnly App As Application
        Private ReadOnly Cells As List(Of String())

        Friend Sub New(app As Application, cells As List(Of String()))
            Me.App = app
            Me.Cells = cells
        End Sub

        Public Sub [Select]()
            App.Selection = Me
        End Sub

        Public Sub Copy()
            Dim text As New System.Text.StringBuilder
            For Each row In Cells
                text.Append(String.Join(vbTab, row)).Append(vbCrLf)
            Next
            ' An empty sheet's used range is its first cell, which copies as one empty line.
            If text.Length = 0 Then text.Append(vbCrLf)
            System.Windows.Forms.Clipboard.SetText(text.ToString())
        End Sub
    End Class

    Public Class Window
        Public Property DisplayGridlines As Boolean = True
    End Class

End Namespace
