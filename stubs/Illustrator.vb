' Stand-in for Illustrator's automation objects (namespace Illustrator), which these machines lack.
' Illustrator is not rebuilt: a document holds the text pasted into it, and SaveAs writes that text to the file.
Namespace Global.Illustrator

    Public Class Application
        Public ReadOnly Property Documents As New Documents(Me)
        Public Property ActiveDocument As Document

        Public Sub Quit()
            ActiveDocument = Nothing
        End Sub
    End Class

    Public Class Documents
        Private ReadOnly App As Application

        Friend Sub New(app As Application)
            Me.App = app
        End Sub

        ' A new document becomes the active one.
        Public Function Add() As Document
            App.ActiveDocument = New Document
            Return App.ActiveDocument
        End Function
    End Class

    Public Class Document
        Private Text As String = ""

        ' Takes the clipboard's text into the document.
        Public Sub Paste()
            Text &= System.Windows.Forms.Clipboard.GetText()
        End Sub

        Public Sub SaveAs(SaveIn As String)
            System.IO.File.WriteAllText(SaveIn, Text)
        End Sub
    End Class

End Namespace
