''' <summary>
''' Asks for a name. The caller fills m_Info1, m_Info2 and m_Name, calls SetData, and reads the
''' edited name back from m_Name after OK.
''' </summary>
Public Class InpNameDlg

    Public m_Info1 As String
    Public m_Info2 As String
    Public m_Name As String

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Public Sub SetData()

        LabelInfo1.Text = m_Info1
        LabelInfo2.Text = m_Info2
        txtName.Text = m_Name

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) Handles btnOK.Click

        m_Name = txtName.Text

    End Sub

End Class
