''' <summary>
''' The list's view options. It works on the copies the caller puts in the fields before SetData,
''' and hands them back in the same fields after OK. With the default-folder box cleared, the
''' default folder comes back empty.
''' </summary>
Public Class ViewOptDlg

    Public m_bShowFolder As Boolean
    Public m_bDefaultExDir As Boolean
    Public m_strDefaultExDir As String
    Public m_strExDir As String

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Public Sub SetData()

        chkShowFolder.Checked = m_bShowFolder
        chkDefaultExDir.Checked = m_bDefaultExDir
        txtDefaultExDir.Text = m_strDefaultExDir

    End Sub

    Private Sub btnCurrentDir_Click(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) Handles btnCurrentDir.Click

        txtDefaultExDir.Text = m_strExDir

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) Handles btnOK.Click

        m_bShowFolder = chkShowFolder.Checked
        m_bDefaultExDir = chkDefaultExDir.Checked
        If m_bDefaultExDir = True Then
            m_strDefaultExDir = txtDefaultExDir.Text
        Else
            m_strDefaultExDir = ""
        End If

    End Sub

End Class
