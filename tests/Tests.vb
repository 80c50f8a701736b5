' Tests of MeinForm's three jobs, through the real form with the Excel and Illustrator stand-ins of stubs/
' behind it. Prints a line per failure and, last, "N passed, N failed"; exits non-zero when a test fails.
' list.xlsx holds three sheets: 凡例, 一覧 and 予備.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports ConvertXLDM

Module Tests
    Private ReadOnly List As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "list.xlsx")
    Private ReadOnly Prefs As String = "C:\Documents and Settings\" & Environment.UserName & "\Application Data\Adobe\/Adobe Illustrator\Workspaces\AIWSPrefs"
    Private Const Initial As String = "Illustrator workspace prefs" & vbLf
    Private Passed, Failed As Integer

    <STAThread>
    Function Main() As Integer
        Run("Start sets the prefs aside and is ready", AddressOf StartIsReady)
        Run("Start without a Work folder", AddressOf StartWithoutWork)
        Run("Start without a list file", AddressOf StartWithoutList)
        Run("開始 converts sheets 1 and 2 of the .xlsx, not the .xls beside it", AddressOf ConvertSheets)
        Run("終了 puts the prefs back and closes", AddressOf EndRestoresPrefs)
        Console.WriteLine($"{Passed} passed, {Failed} failed")
        Return If(Failed = 0, 0, 1)
    End Function

    Sub Run(name As String, test As Action)
        Try
            test()
            Passed += 1
        Catch ex As Exception
            Failed += 1
            Console.WriteLine($"FAILED {name}: {ex.Message}")
        End Try
    End Sub

    Sub Check(condition As Boolean, what As String)
        If Not condition Then Throw New Exception(what)
    End Sub

    ' Makes a fresh current folder with the Illustrator prefs laid out by stubs/prefs.sh and, unless
    ' work is Nothing, a Work folder holding those files; then creates and shows the real form.
    Function Open(ParamArray work As String()) As MeinForm
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Directory.SetCurrentDirectory(folder)
        Process.Start("bash", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "prefs.sh")).WaitForExit()
        If work IsNot Nothing Then
            Directory.CreateDirectory("Work")
            For Each file In work
                IO.File.Copy(file, Path.Combine("Work", Path.GetFileName(file)))
            Next
        End If
        Dim form As New MeinForm
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ' Mono opens no file whose name holds a backslash, but moves one: AIWSPrefs is moved to a plain name to be read.
    Function ReadPrefs() As String
        File.Move(Prefs, "read")
        Return File.ReadAllText("read")
    End Function

    Function Message(form As Form) As TextBox
        Return form.Controls("MSGBox")
    End Function

    Function Button(form As Form, name As String) As Button
        Return form.Controls(name)
    End Function

    Sub StartIsReady()
        Dim form = Open(List)
        Check(Message(form).Text = "準備が出来ました。" & vbNewLine & "開始ボタンをクリックしてください。" & vbNewLine & vbNewLine, "not ready: " & Message(form).Text)
        Check(Button(form, "StartButton").Enabled, "開始 is disabled")
        Check(Not File.Exists(Prefs) AndAlso File.Exists(Prefs & ".wk"), "AIWSPrefs was not set aside")
        form.Dispose()
    End Sub

    Sub StartWithoutWork()
        CheckRefused(Open(Nothing), "作業フォルダがありません。")
    End Sub

    Sub StartWithoutList()
        CheckRefused(Open(), "リストファイルがありません。")
    End Sub

    ' Start shows the red message and leaves 開始 disabled.
    Sub CheckRefused(form As MeinForm, red As String)
        Check(Message(form).Text.StartsWith(red) AndAlso Message(form).ForeColor = Color.Red, "no red message: " & Message(form).Text)
        Check(Not Button(form, "StartButton").Enabled, "開始 is enabled")
        form.Dispose()
    End Sub

    Sub ConvertSheets()
        Dim decoy = Path.Combine(Path.GetTempPath(), "a.xls")
        File.WriteAllText(decoy, "not a workbook")
        Dim form = Open(List, decoy)
        Button(form, "StartButton").PerformClick()
        Check(File.ReadAllText(Path.Combine("Work", "凡例.ai")) = "記号" & vbTab & "意味" & vbCrLf & "A" & vbTab & "12" & vbCrLf, "wrong or no 凡例.ai")
        Check(File.ReadAllText(Path.Combine("Work", "一覧.ai")) = "品名" & vbTab & "数" & vbCrLf & "ボルト" & vbTab & "3" & vbCrLf, "wrong or no 一覧.ai")
        Check(Not File.Exists(Path.Combine("Work", "予備.ai")), "sheet 3 was converted")
        Check(Message(form).Text.EndsWith("凡例を作成しました。" & vbNewLine & vbNewLine & "一覧を作成しました。" & vbNewLine & vbNewLine & "処理が終了しました。" & vbNewLine), "wrong message: " & Message(form).Text)
        form.Dispose()
    End Sub

    Sub EndRestoresPrefs()
        Dim form = Open(List)
        File.WriteAllText("session", "prefs written during the session")
        File.Move("session", Prefs)
        Button(form, "EndButton").PerformClick()
        Check(Not File.Exists(Prefs & ".wk") AndAlso ReadPrefs() = Initial, "AIWSPrefs was not put back")
        Check(form.IsDisposed, "the window is still open")
    End Sub
End Module
