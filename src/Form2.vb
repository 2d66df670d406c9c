''' <summary>
''' Lets the user choose an editor executable. On load, the form shows the current path from
''' Form1.EditPath. The user can browse for an .exe or pick Notepad, and both only change the text
''' box. Only the save button writes the text back to Form1.EditPath, so closing without saving
''' discards the choice.
''' </summary>
Public Class Form2

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtPath.Text = Form1.EditPath

        lblPath.Text = "select your favorite editor."
        btnPath.Text = "select editor"
        btnSave.Text = "save"

        btnNotepad.Text = "i wanna notepad."
        lblMsg2.Text = "if you have not favorite editor, click this button. it's for beginner."

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()
    End Sub

    Private Sub btnPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPath.Click
        ' Clearing the file name keeps the dialog from opening with the previously picked file
        ' filled in.
        ofd.FileName = ""
        ofd.Filter = "EXE(*.exe)|*.exe"
        ofd.Title = "select editor."
        ' The dialog refuses a typed name that does not match an existing file.
        ofd.CheckFileExists = True
        If ofd.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            txtPath.Text = ofd.FileName
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The text is copied exactly as shown, so a hand-typed path is stored too.
        Form1.EditPath = txtPath.Text

    End Sub

    Private Sub btnNotepad_Click(sender As System.Object, e As System.EventArgs) Handles btnNotepad.Click
        txtPath.Text = "Notepad.exe"
    End Sub
End Class
