Partial Class ViewOptDlg
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkShowFolder As System.Windows.Forms.CheckBox
    Friend WithEvents chkDefaultExDir As System.Windows.Forms.CheckBox
    Friend WithEvents txtDefaultExDir As System.Windows.Forms.TextBox
    Friend WithEvents btnCurrentDir As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.chkShowFolder = New System.Windows.Forms.CheckBox()
        Me.chkDefaultExDir = New System.Windows.Forms.CheckBox()
        Me.txtDefaultExDir = New System.Windows.Forms.TextBox()
        Me.btnCurrentDir = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'chkShowFolder
        '
        Me.chkShowFolder.Location = New System.Drawing.Point(12, 12)
        Me.chkShowFolder.Name = "chkShowFolder"
        Me.chkShowFolder.Size = New System.Drawing.Size(300, 20)
        Me.chkShowFolder.TabIndex = 0
        Me.chkShowFolder.Text = "フォルダを一覧に表示する"
        '
        'chkDefaultExDir
        '
        Me.chkDefaultExDir.Location = New System.Drawing.Point(12, 40)
        Me.chkDefaultExDir.Name = "chkDefaultExDir"
        Me.chkDefaultExDir.Size = New System.Drawing.Size(300, 20)
        Me.chkDefaultExDir.TabIndex = 1
        Me.chkDefaultExDir.Text = "起動時に既定のフォルダを表示する"
        '
        'txtDefaultExDir
        '
        Me.txtDefaultExDir.Location = New System.Drawing.Point(28, 64)
        Me.txtDefaultExDir.Name = "txtDefaultExDir"
        Me.txtDefaultExDir.ReadOnly = True
        Me.txtDefaultExDir.Size = New System.Drawing.Size(284, 19)
        Me.txtDefaultExDir.TabIndex = 2
        '
        'btnCurrentDir
        '
        Me.btnCurrentDir.Location = New System.Drawing.Point(28, 88)
        Me.btnCurrentDir.Name = "btnCurrentDir"
        Me.btnCurrentDir.Size = New System.Drawing.Size(160, 23)
        Me.btnCurrentDir.TabIndex = 3
        Me.btnCurrentDir.Text = "現在のフォルダを既定にする"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(156, 124)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(237, 124)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "キャンセル"
        '
        'ViewOptDlg
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(324, 159)
        Me.Controls.Add(Me.chkShowFolder)
        Me.Controls.Add(Me.chkDefaultExDir)
        Me.Controls.Add(Me.txtDefaultExDir)
        Me.Controls.Add(Me.btnCurrentDir)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ViewOptDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "表示オプション"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
