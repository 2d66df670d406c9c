<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnFind = New System.Windows.Forms.Button
        Me.lblWord = New System.Windows.Forms.Label
        Me.txtFind = New System.Windows.Forms.TextBox
        Me.lblFolder = New System.Windows.Forms.Label
        Me.txtPath = New System.Windows.Forms.TextBox
        Me.chkDistinguish = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnPath = New System.Windows.Forms.Button
        Me.lblMsg2 = New System.Windows.Forms.Label
        Me.fbd = New System.Windows.Forms.FolderBrowserDialog
        Me.lblMsg = New System.Windows.Forms.Label
        Me.btnConf = New System.Windows.Forms.Button
        Me.lblMsg3 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.tmrFormLoaded = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'btnFind
        '
        Me.btnFind.Location = New System.Drawing.Point(483, 10)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(126, 21)
        Me.btnFind.TabIndex = 200
        Me.btnFind.Text = "検索"
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'lblWord
        '
        Me.lblWord.AutoSize = True
        Me.lblWord.Location = New System.Drawing.Point(8, 14)
        Me.lblWord.Name = "lblWord"
        Me.lblWord.Size = New System.Drawing.Size(89, 12)
        Me.lblWord.TabIndex = 2623
        Me.lblWord.Text = "検索対象文字列"
        Me.lblWord.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFind
        '
        Me.txtFind.Location = New System.Drawing.Point(103, 12)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.Size = New System.Drawing.Size(374, 19)
        Me.txtFind.TabIndex = 100
        '
        'lblFolder
        '
        Me.lblFolder.AutoSize = True
        Me.lblFolder.Location = New System.Drawing.Point(8, 46)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(88, 12)
        Me.lblFolder.TabIndex = 2626
        Me.lblFolder.Text = "検索対象フォルダ"
        Me.lblFolder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(103, 43)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(374, 19)
        Me.txtPath.TabIndex = 300
        '
        'chkDistinguish
        '
        Me.chkDistinguish.AutoSize = True
        Me.chkDistinguish.Location = New System.Drawing.Point(728, 7)
        Me.chkDistinguish.Name = "chkDistinguish"
        Me.chkDistinguish.Size = New System.Drawing.Size(148, 16)
        Me.chkDistinguish.TabIndex = 500
        Me.chkDistinguish.Text = "大文字小文字を区別する"
        Me.chkDistinguish.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(677, 537)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(342, 12)
        Me.Label2.TabIndex = 2629
        Me.Label2.Text = "GUIFind  Copyright(C) 2011 The Quadatix's Studio. All rights reserved."
        '
        'btnPath
        '
        Me.btnPath.Location = New System.Drawing.Point(483, 43)
        Me.btnPath.Name = "btnPath"
        Me.btnPath.Size = New System.Drawing.Size(126, 21)
        Me.btnPath.TabIndex = 400
        Me.btnPath.Text = "フォルダ選択"
        Me.btnPath.UseVisualStyleBackColor = True
        '
        'lblMsg2
        '
        Me.lblMsg2.AutoSize = True
        Me.lblMsg2.Location = New System.Drawing.Point(615, 46)
        Me.lblMsg2.Name = "lblMsg2"
        Me.lblMsg2.Size = New System.Drawing.Size(196, 12)
        Me.lblMsg2.TabIndex = 2631
        Me.lblMsg2.Text = "※サブディレクトリも検索対象になります。"
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg.Location = New System.Drawing.Point(614, 13)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(55, 13)
        Me.lblMsg.TabIndex = 2632
        Me.lblMsg.Text = "lblMsg"
        '
        'btnConf
        '
        Me.btnConf.Location = New System.Drawing.Point(899, 7)
        Me.btnConf.Name = "btnConf"
        Me.btnConf.Size = New System.Drawing.Size(107, 21)
        Me.btnConf.TabIndex = 600
        Me.btnConf.Text = "設定"
        Me.btnConf.UseVisualStyleBackColor = True
        '
        'lblMsg3
        '
        Me.lblMsg3.AutoSize = True
        Me.lblMsg3.Location = New System.Drawing.Point(12, 537)
        Me.lblMsg3.Name = "lblMsg3"
        Me.lblMsg3.Size = New System.Drawing.Size(365, 12)
        Me.lblMsg3.TabIndex = 2633
        Me.lblMsg3.Text = "一覧をダブルクリックすると、クリップボードに検索対象文字列がセットされます。"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        '
        'tmrFormLoaded
        '
        Me.tmrFormLoaded.Interval = 200
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 549)
        Me.Controls.Add(Me.lblMsg3)
        Me.Controls.Add(Me.btnConf)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.lblMsg2)
        Me.Controls.Add(Me.btnPath)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkDistinguish)
        Me.Controls.Add(Me.txtPath)
        Me.Controls.Add(Me.lblFolder)
        Me.Controls.Add(Me.btnFind)
        Me.Controls.Add(Me.lblWord)
        Me.Controls.Add(Me.txtFind)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "GUIFind"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents lblWord As System.Windows.Forms.Label
    Friend WithEvents txtFind As System.Windows.Forms.TextBox
    Friend WithEvents lblFolder As System.Windows.Forms.Label
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents chkDistinguish As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnPath As System.Windows.Forms.Button
    Friend WithEvents lblMsg2 As System.Windows.Forms.Label
    Friend WithEvents fbd As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents btnConf As System.Windows.Forms.Button
    Friend WithEvents lblMsg3 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lv_List As WindowsApplication1.ListViewDoubleBuffered
    Friend WithEvents tmrFormLoaded As System.Windows.Forms.Timer

End Class
