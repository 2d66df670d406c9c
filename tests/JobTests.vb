' One test a job of GUIFind, through Form1 and Form2 as the program joins them (My.Forms default
' instances), run in this executable's own process so Form1 sees no command-line arguments.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit builds a new instance for each test, so every test gets its own temporary folder and a
''' freshly written ini from the constructor. Dispose then closes whatever forms the test left open
''' and deletes that folder.
''' </summary>
Public Class JobTests
    Implements IDisposable

    ''' <summary>
    ''' The ini sits beside the test executable; StartReadsIniAndClipboard and
    ''' ClosingKeepsSettingsForNextStart assert that Form1 loads it from there and writes it back
    ''' there.
    ''' </summary>
    Private ReadOnly Ini As String = Path.Combine(Application.StartupPath, "GUIFind.ini")
    ''' <summary>
    ''' A GUID makes the folder unique to each instance, so Dispose can delete it recursively
    ''' without touching another test's files.
    ''' </summary>
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "guifind-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Dir, "sub"))
        File.WriteAllText(Path.Combine(Dir, "a.txt"), "one Needle" & vbLf & "none" & vbLf & vbTab & "needle tab" & vbLf)
        File.WriteAllText(Path.Combine(Dir, "sub", "b.txt"), "NEEDLE" & vbLf)
        ' The ini holds three tab-separated fields (folder, editor command, case flag) ending in
        ' CRLF. The editor here is /bin/sh running ed.sh, so the program passes the chosen file
        ' path as the script's first argument.
        File.WriteAllText(Ini, Dir & vbTab & "/bin/sh " & Path.Combine(Dir, "ed.sh") & vbTab & "NotDistinguish" & vbCrLf)
        ' ed.sh writes its first argument into "opened", which is how Opened learns which file the
        ' editor was given.
        File.WriteAllText(Path.Combine(Dir, "ed.sh"), "printf %s ""$1"" > " & Path.Combine(Dir, "opened") & vbLf)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The forms are copied to a list first, because closing a form removes it from OpenForms
        ' while the loop would still be walking it.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        Directory.Delete(Dir, True)
    End Sub

    ' Pumps the window's messages, so its timers tick, until done() holds.
    Private Shared Sub WaitFor(done As Func(Of Boolean))
        ' The assertion inside the loop fails the test after 20 seconds instead of letting a stuck
        ' wait hang the run.
        Dim limit = Date.Now.AddSeconds(20)
        Do Until done()
            Assert.True(Date.Now < limit, "timed out")
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ' Runs act and answers the modal window it opens (a message box or a dialog) with OK or by
    ' closing it; returns the message box's text.
    Private Shared Function Answer(act As Action, Optional ok As Boolean = False) As String
        Dim said As String = Nothing
        ' act blocks while its modal window runs, but a WinForms Timer still ticks on this thread
        ' inside that modal message loop. That is the only point where the handler can find and
        ' answer the window.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               ' When no modal form is open yet, the tick does nothing and the
                               ' timer keeps polling.
                               Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
                               If box Is Nothing Then Exit Sub
                               ' The timer stops before answering, so it cannot also answer a
                               ' later window opened by the same act.
                               t.Stop()
                               ' Reads a private field by reflection. If the modal form has no
                               ' such field, ?. yields Nothing and the caller gets Nothing.
                               said = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(box)
                               ' ok clicks the dialog's accept button; otherwise Close acts as a
                               ' cancel.
                               If ok Then box.AcceptButton.PerformClick() Else box.Close()
                           End Sub
        t.Start()
        act()
        ' If act never opened a modal window, said stays Nothing; ShiftInListWarns asserts exactly
        ' that.
        t.Dispose()
        Return said
    End Function

    ' What the editor named in the ini was opened with, once it has run.
    Private Function Opened() As String
        ' An empty string means the editor has not run yet, which is what the waits poll on.
        Return If(File.Exists(Path.Combine(Dir, "opened")), File.ReadAllText(Path.Combine(Dir, "opened")), "")
    End Function

    Private Shared Sub Raise(c As Control, name As String, e As EventArgs)
        ' Calls one of Control's protected On… methods by reflection, so the list behaves as if
        ' the user clicked or typed. name must be a Control method taking a single argument.
        GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ' The program's main window, shown, so it has loaded the ini.
    Private Shared Function Shown() As WindowsApplication1.Form1
        ' The default instance is reused on every call; after a form is closed, the next access
        ' yields a new instance that loads the ini again, which ClosingKeepsSettingsForNextStart
        ' relies on.
        Program.Forms.Form1.Show()
        Return Program.Forms.Form1
    End Function

    Private Shared Function Search(word As String) As ListViewItem()
        Dim f = Shown()
        f.txtFind.Text = word
        f.btnFind.PerformClick()
        ' The search finishes on later message ticks, so the rows are read only once lblMsg reads
        ' "done.".
        WaitFor(Function() f.lblMsg.Text = "done.")
        Return f.lv_List.Items.Cast(Of ListViewItem).ToArray()
    End Function

    Private Shared Function Row(item As ListViewItem) As String
        ' Each row's columns are file name, full path, line number and line text, for example
        ' "b.txt|…/sub/b.txt|1|NEEDLE".
        Return String.Join("|", item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
    End Function

    <Fact>
    Public Sub StartReadsIniAndClipboard()
        ' The flag "distinguish" should come back as a checked case box, unlike "NotDistinguish"
        ' in the default ini.
        File.WriteAllText(Ini, Dir & vbTab & "ed" & vbTab & "distinguish" & vbCrLf)
        Clipboard.SetText("needle")
        Dim seen As String = Nothing
        ' The tick runs inside Run's message loop once the form is up. It records the loaded state
        ' and closes the form, which ends Run.
        Dim t As New Timer With {.Interval = 50, .Enabled = True}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               Dim f = TryCast(Program.Application.OpenForms(0), WindowsApplication1.Form1)
                               If f IsNot Nothing Then seen = String.Join("|", f.txtPath.Text, f.EditPath, f.chkDistinguish.Checked, f.txtFind.Text, f.btnFind.Text)
                               Program.Application.OpenForms(0).Close()
                           End Sub
        Program.Application.Run(New String() {})
        Assert.Equal(Dir & "|ed|True|needle|search", seen)
    End Sub

    <Fact>
    Public Sub SearchListsEveryLineInSubfoldersIgnoringCase()
        ' A file another handle holds locked is skipped, and the search still ends.
        Dim rows As IEnumerable(Of String)
        ' FileShare.None keeps the program from opening locked.txt while the search runs.
        Using locked As New FileStream(Path.Combine(Dir, "locked.txt"), FileMode.Create, FileAccess.Write, FileShare.None)
            rows = Search("needle").Select(AddressOf Row).ToList()
        End Using
        ' The rows are sorted before comparing, because the order of the folder walk is not
        ' asserted.
        Assert.Equal({"a.txt|" & Path.Combine(Dir, "a.txt") & "|1|one Needle",
                      "a.txt|" & Path.Combine(Dir, "a.txt") & "|3|    needle tab",
                      "b.txt|" & Path.Combine(Dir, "sub", "b.txt") & "|1|NEEDLE"}, rows.OrderBy(Function(r) r))
        Assert.Equal(Drawing.Color.Red, Program.Forms.Form1.lblMsg.ForeColor)
    End Sub

    <Fact>
    Public Sub SearchChecksWordAndFolder()
        Dim f = Shown()
        f.txtFind.Text = ""
        ' The checks run in this order: an empty word, then an empty folder, then a missing
        ' folder. None of them starts a search, so lblMsg stays empty.
        Assert.Equal("fill in the text box.", Answer(AddressOf f.btnFind.PerformClick))
        f.txtFind.Text = "needle"
        f.txtPath.Text = ""
        Assert.Equal("select folder.", Answer(AddressOf f.btnFind.PerformClick))
        f.txtPath.Text = Path.Combine(Dir, "missing")
        Assert.Equal("folder not found. input right path of folder.", Answer(AddressOf f.btnFind.PerformClick))
        Assert.Equal("", f.lblMsg.Text)
        f.txtPath.Text = Path.Combine(Dir, "empty")
        Directory.CreateDirectory(f.txtPath.Text)
        ' An existing but empty folder still reaches "done." with no rows.
        Assert.Empty(Search("needle"))
    End Sub

    <Fact>
    Public Sub CaseSensitiveSearchKeepsOnlySameCase()
        Shown().chkDistinguish.Checked = True
        Assert.Equal({"3|    needle tab"}, Search("needle").Select(Function(i) i.SubItems(2).Text & "|" & i.SubItems(3).Text))
    End Sub

    <Fact>
    Public Sub FolderDialogOkSetsFolderCancelKeepsIt()
        Dim f = Shown()
        ' Closing the dialog cancels and leaves Dir; accepting takes the preset "sub".
        f.fbd.SelectedPath = Path.Combine(Dir, "sub")
        Answer(AddressOf f.btnPath.PerformClick)
        Assert.Equal(Dir, f.txtPath.Text)
        Answer(AddressOf f.btnPath.PerformClick, ok:=True)
        Assert.Equal(Path.Combine(Dir, "sub"), f.txtPath.Text)
    End Sub

    <Fact>
    Public Sub DoubleClickOpensEditorOrConfiguration()
        Dim f = Shown()
        Clipboard.SetText("other")
        Dim found = Search("NEEDLE").First(Function(i) i.Text = "b.txt")
        ' The double-click acts on the focused item, here b.txt.
        found.Focused = True
        Raise(f.lv_List, "OnDoubleClick", EventArgs.Empty)
        WaitFor(Function() Opened() <> "")
        Assert.Equal(Path.Combine(Dir, "sub", "b.txt"), Opened())
        ' Opening a row also puts its line text on the clipboard, replacing "other".
        Assert.Equal("NEEDLE", Clipboard.GetText())
        f.EditPath = Path.Combine(Dir, "no-editor")
        ' With a missing editor, the program warns and then shows Form2 for configuration.
        Assert.Equal("editor not found. set right path of editor at configuration.", Answer(Sub() Raise(f.lv_List, "OnDoubleClick", EventArgs.Empty)))
        Assert.True(Program.Forms.Form2.Visible)
    End Sub

    <Fact>
    Public Sub ConfigurationSavesEditorOnlyOnSave()
        Dim f = Shown()
        f.EditPath = "ed"
        f.btnConf.PerformClick()
        Dim conf = Program.Forms.Form2
        Assert.Equal("ed", conf.txtPath.Text)
        Answer(AddressOf conf.btnPath.PerformClick)
        Assert.Equal("ed", conf.txtPath.Text)
        conf.btnNotepad.PerformClick()
        ' Closing without Save leaves EditPath at "ed"; only btnSave carries Notepad.exe back to
        ' Form1.
        conf.btnClose.PerformClick()
        Assert.Equal("ed", f.EditPath)
        f.btnConf.PerformClick()
        Program.Forms.Form2.btnNotepad.PerformClick()
        Program.Forms.Form2.btnSave.PerformClick()
        Assert.Equal("Notepad.exe", f.EditPath)
    End Sub

    <Fact>
    Public Sub ClosingKeepsSettingsForNextStart()
        ' The ini is deleted so the values saved by Close are the only ones the next Shown can
        ' load.
        File.Delete(Ini)
        Dim f = Shown()
        f.txtPath.Text = "kept"
        f.EditPath = "editor"
        f.chkDistinguish.Checked = True
        f.Close()
        Assert.Equal("kept" & vbTab & "editor" & vbTab & "distinguish" & vbCrLf, File.ReadAllText(Ini))
        f = Shown()
        Assert.Equal("kept|editor|True", String.Join("|", f.txtPath.Text, f.EditPath, f.chkDistinguish.Checked))
    End Sub

    <Fact>
    Public Sub CommandLineFolderAndWordSearchOnShow()
        ' The real program with a folder and a word; the first row, double-clicked, opens the editor.
        Dim p = Process.Start(New ProcessStartInfo("mono", $"GUIFind.exe ""{Path.Combine(Dir, "sub")}"" needle") With {.WorkingDirectory = Application.StartupPath, .UseShellExecute = False})
        ' It reads the clipboard this process may own, so the clicks come every 30 turns and the
        ' turns between answer it.
        Dim turn = 0
        ' Finally kills the child process even when WaitFor times out.
        Try
            WaitFor(Function()
                        turn += 1
                        ' xdotool double-clicks at (100,100) in the window titled exactly GUIFind,
                        ' where the first row is expected to be.
                        If turn Mod 30 = 0 Then Process.Start("xdotool", "search --name ^GUIFind$ mousemove --window %1 100 100 click --repeat 2 1").WaitForExit()
                        Return Opened() <> ""
                    End Function)
        Finally
            p.Kill()
        End Try
        ' Searching only "sub" finds only b.txt, so the first row opens it.
        Assert.Equal(Path.Combine(Dir, "sub", "b.txt"), Opened())
    End Sub

    <Fact>
    Public Sub ShiftInListWarns()
        Dim f = Shown()
        ' Shift pressed in the list brings up a warning box. The plain A key opens no window, so
        ' Answer returns Nothing.
        Assert.Equal("No shift key!", Answer(Sub() Raise(f.lv_List, "OnKeyDown", New KeyEventArgs(Keys.ShiftKey Or Keys.Shift))))
        Assert.Null(Answer(Sub() Raise(f.lv_List, "OnKeyDown", New KeyEventArgs(Keys.A))))
    End Sub
End Class
