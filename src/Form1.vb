' Searches every file under a chosen folder and its subfolders for lines containing a word, and
' lists each hit's file name, full path, line number and line text. Search checks the inputs,
' collects all paths into aryPath, resets Index and starts Timer1. Each Timer1 tick reads one file
' and advances Index, so the window repaints between files. The folder, editor path and case
' option are read from GUIFind.ini at load and written back on close. Command-line arguments
' override the folder and word, and double-clicking a row opens that file in the editor.
Imports System.Collections.Generic
Imports System.IO

Public Class Form1

    Public Const Language As String = "eng"
    ''' <summary>
    ''' Editor command passed to Shell; it is loaded from the second ini field and saved on close.
    ''' </summary>
    Public EditPath As String
    ''' <summary>
    ''' Shared by Search and Timer1_Tick: aryPath holds every file to scan and Index is the position
    ''' the next tick reads.
    ''' </summary>
    Private aryPath As String()
    Private Index As Integer

    'ダブルクリックでファイルを開く
    Private Sub lv_List_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lv_List.DoubleClick
        On Error GoTo L0
        If lv_List.FocusedItem Is Nothing Then Exit Sub

        ' SubItems(1) is the full path; the quotes keep a path with spaces as one argument. If
        ' Shell fails, control jumps to L0.
        Shell(EditPath & " """ & lv_List.FocusedItem.SubItems(1).Text & """", AppWinStyle.MinimizedFocus)

        ' Puts the word, if any, on the clipboard so it can be pasted into the editor's own search.
        If txtFind.Text <> "" Then Clipboard.SetText(txtFind.Text)

        Exit Sub
L0:
        MsgBox("editor not found. set right path of editor at configuration.")
        Form2.Show()

    End Sub

    'パス選択
    Private Sub btnPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPath.Click

        If fbd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtPath.Text = fbd.SelectedPath
        End If

    End Sub

    'ファイルの検索、開始はタイマー駆動（同期させることで画面を更新する）
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Search()
    End Sub

    Private Sub Search()

        If txtFind.Text = "" Then
            MsgBox("fill in the text box.")
            txtFind.Focus()
            Exit Sub
        End If

        If txtPath.Text = "" Then
            MsgBox("select folder.")
            txtPath.Focus()
            Exit Sub
        End If

        ' Stopping the timer first keeps a tick from an earlier search from running while aryPath
        ' and Index are replaced.
        Timer1.Enabled = False
        lblMsg.ForeColor = Color.Blue
        lblMsg.Text = "searching..."
        ' Repaints the label now, because GetFiles below blocks the UI thread until the whole tree
        ' is listed.
        Me.Refresh()
        lv_List.Items.Clear()

        ' A bad folder error from GetFiles goes to L1; after it succeeds, later errors go to L0
        ' instead.
        On Error GoTo L1

        'すべてのサブフォルダからファイル名とパスを取得
        aryPath = Directory.GetFiles(txtPath.Text, "*.*", System.IO.SearchOption.AllDirectories)
        On Error GoTo L0

        ' The first tick reads aryPath(0).
        Index = 0
        Timer1.Enabled = True

        Exit Sub
L0:
        MsgBox("Error!")

        Exit Sub
L1:
        lblMsg.ForeColor = Color.Black
        lblMsg.Text = ""
        MsgBox("folder not found. input right path of folder.")
        txtPath.Focus()
    End Sub

    '終了時に設定をファイルに書き込み
    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim buf As String

        If chkDistinguish.Checked Then
            buf = "distinguish"
        Else
            buf = "NotDistinguish"
        End If

        ' Writes a single line of three tab-separated fields: folder, editor path, and
        ' "distinguish" or "NotDistinguish".
        Dim f As Integer = FreeFile()
        FileOpen(f, Application.StartupPath & "\GUIFind.ini", OpenMode.Output)
        Print(f, txtPath.Text & vbTab & EditPath & vbTab & buf & vbCrLf)
        FileClose(f)

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Assigning a new instance to the WithEvents field moves its Handles bindings
        ' (DoubleClick, KeyDown) to the double-buffered list.
        lv_List = New ListViewDoubleBuffered

        'ダブルバッファリングされたListViewコントロールの位置とサイズを設定する
        lv_List.Location = New System.Drawing.Point(10, 70)
        lv_List.Size = New System.Drawing.Size(996, 464)

        'フォームにコントロールを追加する
        Me.Controls.Add(lv_List)

        'ダブルバッファリングをオンにする
        lv_List.DoubleBufferedTrue()

        lv_List.View = View.Details
        lv_List.HideSelection = False
        lv_List.FullRowSelect = True
        lv_List.CheckBoxes = False

        lv_List.HeaderStyle = ColumnHeaderStyle.Nonclickable

        'カラム（順番　名前　幅　位置）指定
        lv_List.Columns.Add("file", 250, HorizontalAlignment.Left)
        lv_List.Columns.Add("path", 60, HorizontalAlignment.Left)
        lv_List.Columns.Add("line", 60, HorizontalAlignment.Left)
        lv_List.Columns.Add("data", 5000, HorizontalAlignment.Left)

        lblMsg.Text = ""

        'ファイルから設定読み込み
        ' On the first start there is no file yet; closing writes it.
        If File.Exists(Application.StartupPath & "\GUIFind.ini") Then
            Dim f As Integer = FreeFile()
            FileOpen(f, Application.StartupPath & "\GUIFind.ini", OpenMode.Input)
            Dim lineData As String
            Dim aryLine As String()
            ' Each line overwrites aryLine, so only the last line's fields are used.
            Do Until EOF(f)
                lineData = LineInput(f)
                aryLine = Split(lineData, vbTab)
            Loop
            FileClose(f)
            txtPath.Text = aryLine(0)
            EditPath = aryLine(1)
            If aryLine(2) = "distinguish" Then
                chkDistinguish.Checked = True
            End If
        End If

        ' Clipboard text pre-fills the word; command-line arguments below override it.
        If Clipboard.GetText() <> "" Then
            txtFind.Text = Clipboard.GetText()
        End If

        Dim args As String() = Environment.GetCommandLineArgs()

        ' args(0) is the program itself, so "GUIFind.exe C:\src foo" gives folder C:\src and word
        ' foo.
        If UBound(args) >= 1 Then
            txtPath.Text = args(1)
        End If

        If UBound(args) >= 2 Then
            txtFind.Text = args(2)
        End If

        lblWord.Text = "word"
        lblFolder.Text = "folder"
        btnFind.Text = "search"
        btnPath.Text = "select folder"
        lblMsg2.Text = "files in subfolder will be searched."
        chkDistinguish.Text = "distinguish on case"
        btnConf.Text = "configuration"
        lblMsg3.Text = "the word will be set on clipbord when you double click the list."

        If txtPath.Text <> "" And txtFind.Text <> "" Then
            btnFind.Focus()
        End If

        ' The search starts automatically only when the word came from the command line; the timer
        ' defers it until loading has finished.
        If UBound(args) >= 2 And txtPath.Text <> "" And txtFind.Text <> "" Then

            tmrFormLoaded.Enabled = True

        End If

    End Sub

    Private Sub btnFind_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.LostFocus

    End Sub

    Private Sub btnConf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConf.Click

        Form2.Show()

    End Sub

    Private Sub lv_List_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lv_List.KeyDown
        If e.KeyCode = Keys.ShiftKey Then
            MsgBox("No shift key!")
        End If
    End Sub

    '実際の検索処理、１タイマー毎に１ファイル検索
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' For an empty folder, UBound is -1, so the first tick (Index 0) reports done and stops.
        If Index > UBound(aryPath) Then
            lblMsg.ForeColor = Color.Red
            lblMsg.Text = "done."
            Timer1.Enabled = False
            Exit Sub
        End If

        Dim found As Boolean
        Dim item As System.Windows.Forms.ListViewItem
        Dim f As Integer = FreeFile()
        ' A locked or unreadable file is skipped, so the search goes on with the next one.
        Try
            ' If the open fails, Index is still advanced, so the next tick tries the next file.
            FileOpen(f, aryPath(Index), OpenMode.Input)
        Catch
            Index += 1
            Exit Sub
        End Try
        ' Line numbers start at 1 and count every line read, matched or not.
        Dim i As Integer = 1
        Dim txt As String

        Do Until EOF(f)
            txt = LineInput(f)

            found = False
            If chkDistinguish.Checked = True Then
                If InStr(txt, txtFind.Text) > 0 Then
                    found = True
                End If
            Else
                ' Upper-casing both sides makes the match ignore case.
                If InStr(UCase(txt), UCase(txtFind.Text)) > 0 Then
                    found = True
                End If
            End If

            'LISTVIEWに表示
            If found = True Then
                item = New ListViewItem
                ' Dir on a full path returns just the file name for the first column.
                item.Text = Dir(aryPath(Index))
                item.SubItems.Add(aryPath(Index))
                item.SubItems.Add(i)
                ' Tabs are widened to four spaces so the text column shows them.
                item.SubItems.Add(Replace(txt, vbTab, "    "))
                lv_List.Items.Add(item)
            End If

            i += 1
        Loop
        FileClose(f)

        ' Stops right after the last file. With three files, UBound is 2; the tick that reads
        ' index 2 stops the timer, and Index then becomes 3.
        If Index >= UBound(aryPath) Then
            lblMsg.ForeColor = Color.Red
            lblMsg.Text = "done."
            Timer1.Enabled = False
        End If
        Index += 1

    End Sub

    Private Sub tmrFormLoaded_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrFormLoaded.Tick

        ' Disabled first so the deferred search runs only once.
        tmrFormLoaded.Enabled = False
        Search()

    End Sub
End Class
