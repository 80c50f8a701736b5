' A Windows form that turns sheets of an Excel workbook into Illustrator files. When the form is
' shown, it looks in the Work folder under the current directory for a list workbook and renames
' Illustrator's workspace preferences file out of the way. The Start button copies each sheet's
' used range through the clipboard into a new Illustrator document and saves it as a .ai file. The
' End button restores the preferences file. Start relies on stExcelFile, and End on
' stWorkspacesFolder, both set by the Shown handler.
Imports System.Drawing
Imports Microsoft.Office.Interop.Excel
Imports Illustrator

Public Class MeinForm
    Dim appRef As Illustrator.Application
    Dim stCurrentDir As String = System.IO.Directory.GetCurrentDirectory       'カレントディレクトリを取得
    Dim stWorkFolder As String = stCurrentDir & "\Work"
    Dim stExcelFile As String
    Dim stLayoutFile As String
    Dim stUserName As String = System.Environment.UserName
    ''' <summary>
    ''' The per-user Adobe settings folder, built from the login name; Shown searches it for
    ''' Illustrator's folder.
    ''' </summary>
    Dim stAdobeFolder As String = "C:\Documents and Settings\" & stUserName & "\Application Data\Adobe\"
    ''' <summary>
    ''' Stays Nothing unless Shown finds a folder whose name contains "Illustrator".
    ''' </summary>
    Dim stWorkspacesFolder As String = Nothing

    Private Sub MainForm_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        StartButton.Enabled = True

        ' A missing Work folder or workbook leaves Start disabled, so StartButton_Click never runs
        ' with an empty stExcelFile.
        If System.IO.Directory.Exists(stWorkFolder) = False Then
            MSGBox.ForeColor = Color.Red
            MSGBox.Text = "作業フォルダがありません。" & vbNewLine & vbNewLine
            Me.Refresh()
            StartButton.Enabled = False
            Exit Sub
        End If

        Dim stFiles As String()
        ' .xlsx is tried before .xls, and the first path returned is the one used.
        stFiles = System.IO.Directory.GetFiles(stWorkFolder, "*.xlsx")
        If 0 < stFiles.Length Then
            stExcelFile = stFiles(0)
        Else
            stFiles = System.IO.Directory.GetFiles(stWorkFolder, "*.xls")
            If 0 < stFiles.Length Then
                stExcelFile = stFiles(0)
            Else
                MSGBox.ForeColor = Color.Red
                MSGBox.Text = "リストファイルがありません。" & vbNewLine & vbNewLine
                Me.Refresh()
                StartButton.Enabled = False
                Exit Sub
            End If
        End If

        Dim dirName As String


        ' The first subfolder whose name contains "Illustrator" wins, in the order GetDirectories
        ' returns them.
        For Each dirName In System.IO.Directory.GetDirectories(stAdobeFolder)
            If 0 < InStr(dirName, "Illustrator") Then
                stWorkspacesFolder = dirName & "\Workspaces"
                Exit For
            End If
        Next

        ' A VB comparison with Nothing treats it as an empty string, so no rename happens when no
        ' Illustrator folder was found.
        If stWorkspacesFolder <> Nothing Then
            If System.IO.File.Exists(stWorkspacesFolder & "\AIWSPrefs") = True Then
                System.IO.File.Move(stWorkspacesFolder & "\AIWSPrefs", stWorkspacesFolder & "\AIWSPrefs.wk")
            End If
        End If

        MSGBox.ForeColor = Color.Black
        MSGBox.Text = MSGBox.Text & "準備が出来ました。" & vbNewLine
        MSGBox.Text = MSGBox.Text & "開始ボタンをクリックしてください。" & vbNewLine & vbNewLine
        Me.Refresh()
    End Sub

    Private Sub EndButton_Click(sender As System.Object, e As System.EventArgs) Handles EndButton.Click
        ' Any preferences Illustrator wrote during the session are deleted first, so the .wk
        ' backup can be moved back under the original name.
        If System.IO.File.Exists(stWorkspacesFolder & "\AIWSPrefs") = True Then
            System.IO.File.Delete(stWorkspacesFolder & "\AIWSPrefs")
        End If
        If System.IO.File.Exists(stWorkspacesFolder & "\AIWSPrefs.wk") = True Then
            System.IO.File.Move(stWorkspacesFolder & "\AIWSPrefs.wk", stWorkspacesFolder & "\AIWSPrefs")
        End If
        Me.Close()
    End Sub

    Private Sub StartButton_Click(sender As System.Object, e As System.EventArgs) Handles StartButton.Click
        Dim AIapp As New Illustrator.Application
        Dim AIdoc As Document
        Dim stSheetName As String

        '旧モルダリングでは、レイヤーを作ってから冗長を外していたが、
        'レイヤーは作業しないので、そのまま「プロジェクト名_区画名.ai」への切り出しを始める

        'Excelを開く
        Dim XLApp As New Microsoft.Office.Interop.Excel.Application
        XLApp.Workbooks.Open(stExcelFile)
        XLApp.Visible = False

        '現在のシート数取得
        Dim SheetNum As Integer = XLApp.Sheets.Count
        '↓前捌きとして、最初の凡例だけを流し込みます。
        '   なので、For文にIF文を仕込んで、
        '   シート数が2枚を超えたときにExitForでFor文を抜けます。
        For i As Integer = 1 To SheetNum
            ' At most sheets 1 and 2 are used; a five-sheet workbook still yields only two .ai
            ' files.
            If i > 2 Then
                Exit For
            End If
            XLApp.Sheets(i).Select()
            stSheetName = XLApp.ActiveSheet.name()                             '作成ファイル名用シート名取得
            XLApp.ActiveWindow.DisplayGridlines = False
            XLApp.ActiveSheet.UsedRange.Select()                               '範囲選択
            ' The copy goes to the clipboard, which AIdoc.Paste reads on the next step.
            XLApp.Selection.Copy()

            ' Each sheet gets a new document, so ActiveDocument at the save is the one just pasted
            ' into.
            AIdoc = AIapp.Documents.Add                                        ' Add new AI document

            AIdoc.Paste()                                                      'ペースト 

            MSGBox.ForeColor = Color.Black
            MSGBox.Text = MSGBox.Text & stSheetName & "を作成しました。" + vbNewLine & vbNewLine
            Me.Refresh()
            ' A sheet named A is saved as Work\A.ai.
            AIapp.ActiveDocument.SaveAs(stWorkFolder & "\" & stSheetName & ".ai")   ' Save AI document
        Next

        ''Excelを閉じる
        XLApp.DisplayAlerts = False
        XLApp.Quit()

        MSGBox.ForeColor = Color.Black
        MSGBox.Text = MSGBox.Text & "処理が終了しました。" & vbNewLine
        Me.Refresh()
        ' Moving the caret to the end keeps the latest message visible.
        MSGBox.SelectionStart = MSGBox.TextLength
        MSGBox.ScrollToCaret()

        AIapp.Quit()

    End Sub

End Class
