''' <summary>
''' Drives frmMain as the program runs it: the window is shown, links are clicked through their
''' LinkClicked events, and each dialog or message a job opens is answered from a timer.
''' </summary>
Public Class LauncherTests
    Implements IDisposable

    Private Const KEY_START As String = "Software\Structure\FreeStructure6\Startup"

    Private ReadOnly m_Data As String
    Private ReadOnly m_Prog As String
    Private ReadOnly m_Out As String
    Private m_Form As frmMain
    Private ReadOnly m_Messages As New List(Of String)
    Private ReadOnly m_Answers As New Queue(Of Action(Of Form))
    Private WithEvents m_Timer As New Timer

    ''' <summary>
    ''' Lays out data\ with three data files, a text file, a folder and a zip of two entries, an
    ''' empty program folder stored as Path, and an empty out\ folder.
    ''' </summary>
    Public Sub New()
        Dim strRoot As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        m_Data = Path.Combine(strRoot, "data")
        m_Prog = Path.Combine(strRoot, "prog")
        m_Out = Path.Combine(strRoot, "out")
        Directory.CreateDirectory(Path.Combine(m_Data, "sub"))
        Directory.CreateDirectory(m_Prog)
        Directory.CreateDirectory(m_Out)
        For Each strName As String In New String() {"a.fst", "b.fs3", "c.gsr", "notes.txt", Path.Combine("sub", "d.fsb")}
            File.WriteAllText(Path.Combine(m_Data, strName), strName)
        Next
        Using zip As ZipArchive = ZipFile.Open(Path.Combine(m_Data, "arc.zip"), ZipArchiveMode.Create)
            For Each strName As String In New String() {"x.fst", "y.hsr"}
                Using writer As New StreamWriter(zip.CreateEntry(strName).Open())
                    writer.Write(strName)
                End Using
            Next
        End Using

        Registry.CurrentUser.DeleteSubKeyTree(KEY_START, False)
        SetStart("Path", m_Prog)
        m_Timer.Interval = 50
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Timer.Stop()
        If m_Form IsNot Nothing Then m_Form.Dispose()
    End Sub

    Private Shared Sub SetStart(ByVal strName As String, ByVal value As Object)
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(KEY_START)
            key.SetValue(strName, value)
        End Using
    End Sub

    Private Shared Function GetStart(ByVal strName As String) As Object
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(KEY_START)
            Return key.GetValue(strName)
        End Using
    End Function

    Private Sub Start()
        m_Form = New frmMain
        m_Form.Show()
        m_Form.TabControl1.SelectedTab = m_Form.TabPageEx
        m_Timer.Start()
    End Sub

    ''' <summary>
    ''' Answers what a job opens: a message is recorded and closed, any other window gets the next
    ''' queued answer, or Cancel when none is left.
    ''' </summary>
    Private Sub m_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_Timer.Tick
        For Each f As Form In New ArrayList(Application.OpenForms)
            If f Is m_Form OrElse f.Visible = False Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                m_Messages.Add(CStr(f.GetType().GetProperty("UIAMessage", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f, Nothing)))
                f.DialogResult = DialogResult.OK
            ElseIf m_Answers.Count > 0 Then
                m_Answers.Dequeue()(f)
            Else
                f.DialogResult = DialogResult.Cancel
            End If
        Next
    End Sub

    Private Sub AnswerFolder(ByVal strPath As String)
        m_Answers.Enqueue(Sub(f)
                              m_Form.FolderBrowserDialog1.SelectedPath = strPath
                              f.DialogResult = DialogResult.OK
                          End Sub)
    End Sub

    Private Sub AnswerSaveFile(ByVal strPath As String)
        m_Answers.Enqueue(Sub(f)
                              Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
                              CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(m_Form.SaveFileDialog1), ComboBox).Text = strPath
                              CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(m_Form.SaveFileDialog1), Button).PerformClick()
                          End Sub)
    End Sub

    Private Sub AnswerName(ByVal strName As String)
        m_Answers.Enqueue(Sub(f)
                              Dim dlg As InpNameDlg = CType(f, InpNameDlg)
                              dlg.txtName.Text = strName
                              dlg.btnOK.PerformClick()
                          End Sub)
    End Sub

    Private Shared Sub Click(ByVal link As LinkLabel)
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance) _
         .Invoke(link, New Object() {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    Private Sub ClickColumn(ByVal nColumn As Integer)
        GetType(ListView).GetMethod("OnColumnClick", BindingFlags.NonPublic Or BindingFlags.Instance) _
         .Invoke(m_Form.ListViewEx, New Object() {New ColumnClickEventArgs(nColumn)})
    End Sub

    Private Sub SelectItems(ByVal ParamArray strNames() As String)
        For Each item As ListViewItem In m_Form.ListViewEx.Items
            item.Selected = Array.IndexOf(strNames, item.SubItems(1).Text) >= 0
        Next
    End Sub

    Private Function Column(ByVal nColumn As Integer) As String()
        Dim strTexts As New List(Of String)
        For Each item As ListViewItem In m_Form.ListViewEx.Items
            strTexts.Add(item.SubItems(nColumn).Text)
        Next
        Return strTexts.ToArray()
    End Function

    Private Function Names() As String()
        Return Column(1)
    End Function

    Private Shared Function Entries(ByVal strZip As String) As String()
        Using zip As ZipArchive = ZipFile.OpenRead(strZip)
            Return zip.Entries.Select(Function(entry) entry.FullName).OrderBy(Function(s) s).ToArray()
        End Using
    End Function

    <Fact>
    Public Sub StartShowsVersionsUserFolderAndDefaultFolder()
        For Each strName As String In New String() {"FreeStr2D.Exe", "FreeStr3D.Exe", "FreeStrBld.Exe", "FreeStrFem.Exe", "Henshin.Exe"}
            File.Copy(GetType(frmMain).Assembly.Location, Path.Combine(m_Prog, strName))
        Next
        SetStart("DefFolder", m_Data)
        SetStart("UserFile", m_Out)

        Start()

        Assert.Equal(New String() {"Ver.1.0.0", "Ver.1.0.0", "Ver.1.0.0", "Ver.1.0.0", "Ver.1.0.0", "-"},
            New String() {m_Form.LabelVer2D.Text, m_Form.LabelVer3D.Text, m_Form.LabelVerBld.Text,
                          m_Form.LabelVerPlate.Text, m_Form.LabelVerHenshin.Text, m_Form.LabelVerGosei.Text})
        Assert.Equal(m_Out, m_Form.txtUserPath.Text)
        ' Program types in product order, then zips, then folders.
        Assert.Equal(New String() {"a", "b", "c", "arc", "sub"}, Names())
        Assert.Equal(New String() {"平面骨組", "立体骨組", "剛性率の計算", "書庫ファイル", ""}, Column(0))
    End Sub

    <Fact>
    Public Sub FirstStartCreatesSettingsAndTakesAVanishedDefaultFolderAsOff()
        Registry.CurrentUser.DeleteSubKeyTree(KEY_START, False)
        Start()
        Assert.NotNull(Registry.CurrentUser.OpenSubKey(KEY_START))
        m_Form.Dispose()

        SetStart("DefFolder", Path.Combine(m_Data, "gone"))
        Start()
        Assert.Empty(Names())
    End Sub

    <Fact>
    Public Sub ChangeFolderOpenFolderAndArchiveGoUpAndRefresh()
        Start()
        AnswerFolder(m_Data)
        Click(m_Form.LinkNewFolder)
        Assert.Equal(New String() {"a", "b", "c", "arc", "sub"}, Names())

        SelectItems("sub")
        Click(m_Form.LinkRun)
        Assert.Equal(New String() {"d"}, Names())
        Click(m_Form.LinkUpperFolder)
        Assert.Equal(New String() {"a", "b", "c", "arc", "sub"}, Names())

        SelectItems("arc")
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance) _
         .Invoke(m_Form.ListViewEx, New Object() {EventArgs.Empty})
        Assert.Equal(New String() {"x", "y"}, Names())
        Assert.Equal(New String() {"平面骨組", "偏心率の計算"}, Column(0))
        Click(m_Form.LinkUpperFolder)

        File.WriteAllText(Path.Combine(m_Data, "e.fsp"), "")
        Click(m_Form.LinkRefreshEx)
        Assert.Equal(New String() {"a", "b", "e", "c", "arc", "sub"}, Names())
    End Sub

    <Fact>
    Public Sub SortByEachColumnCyclesOrder()
        Dim nYear As Integer = 2019
        For Each strName As String In New String() {"arc.zip", "a.fst", "c.gsr", "b.fs3", "sub"}
            Dim strPath As String = Path.Combine(m_Data, strName)
            Dim stamp As New Date(nYear, 1, 1)
            If Directory.Exists(strPath) Then Directory.SetLastWriteTime(strPath, stamp) Else File.SetLastWriteTime(strPath, stamp)
            nYear += 1
        Next
        SetStart("DefFolder", m_Data)
        Start()

        ClickColumn(1)
        Assert.Equal(New String() {"a", "arc", "b", "c", "sub"}, Names())
        ClickColumn(1)
        Assert.Equal(New String() {"sub", "c", "b", "arc", "a"}, Names())
        ClickColumn(2)
        Assert.Equal(New String() {"arc", "a", "c", "b", "sub"}, Names())
        ' The type column rebuilds the list in reverse scan order, then in scan order.
        ClickColumn(0)
        Assert.Equal(New String() {"sub", "arc", "c", "b", "a"}, Names())
        ClickColumn(0)
        Assert.Equal(New String() {"a", "b", "c", "arc", "sub"}, Names())
        ' A relist starts the name column at ascending again.
        ClickColumn(1)
        Assert.Equal(New String() {"a", "arc", "b", "c", "sub"}, Names())
    End Sub

    <Fact>
    Public Sub ArchiveEntriesAreExtractedMovedRenamedAndDeleted()
        SetStart("DefFolder", m_Data)
        Start()
        SelectItems("arc")
        Click(m_Form.LinkRun)

        SelectItems("x")
        AnswerFolder(m_Out)
        Click(m_Form.LinkCopy)
        Assert.Equal("x.fst", File.ReadAllText(Path.Combine(m_Out, "x.fst")))
        ' Into the archive's own folder.
        SelectItems("y")
        AnswerFolder(m_Data)
        Click(m_Form.LinkCopy)
        Assert.Equal("y.hsr", File.ReadAllText(Path.Combine(m_Data, "y.hsr")))

        SelectItems("x")
        AnswerFolder(m_Prog)
        Click(m_Form.LinkMove)
        Assert.True(File.Exists(Path.Combine(m_Prog, "x.fst")))
        Assert.Equal(New String() {"y"}, Names())

        SelectItems("y")
        AnswerName("z")
        Click(m_Form.LinkRename)
        Assert.Equal(New String() {"z"}, Names())
        Assert.Equal(New String() {"z.hsr"}, Entries(Path.Combine(m_Data, "arc.zip")))

        SelectItems("z")
        Click(m_Form.LinkDelete)
        Assert.Empty(Names())
        Assert.Empty(Entries(Path.Combine(m_Data, "arc.zip")))
        Assert.Empty(m_Messages)
    End Sub

    <Fact>
    Public Sub SelectedFilesAreStoredIntoAnArchiveFromAFolderAndFromAnArchive()
        Dim strZip As String = Path.Combine(m_Out, "new.zip")
        SetStart("DefFolder", m_Data)
        Start()

        SelectItems("a", "b", "sub")
        AnswerSaveFile(strZip)
        Click(m_Form.LinkCompress)
        Assert.Equal(New String() {"a.fst", "b.fs3"}, Entries(strZip))

        SelectItems("arc")
        Click(m_Form.LinkRun)
        SelectItems("x")
        AnswerSaveFile(strZip)
        Click(m_Form.LinkCompress)
        Assert.Equal(New String() {"a.fst", "b.fs3", "x.fst"}, Entries(strZip))
        Assert.Equal("x.fst", New StreamReader(ZipFile.OpenRead(strZip).GetEntry("x.fst").Open()).ReadToEnd())
        Assert.Empty(m_Messages)
    End Sub

    <Fact>
    Public Sub RenameDataFileAndMakeFolder()
        SetStart("DefFolder", m_Data)
        Start()

        SelectItems("a")
        AnswerName("a2")
        Click(m_Form.LinkRename)
        Assert.True(File.Exists(Path.Combine(m_Data, "a2.fst")))
        Assert.Equal(New String() {"a2", "b", "c", "arc", "sub"}, Names())
        SelectItems("arc")
        AnswerName("arc2")
        Click(m_Form.LinkRename)
        Assert.True(File.Exists(Path.Combine(m_Data, "arc2.zip")))
        Assert.Equal(New String() {"a2", "b", "c", "arc2", "sub"}, Names())

        AnswerName("new")
        Click(m_Form.LinkMakeDir)
        Assert.True(Directory.Exists(Path.Combine(m_Data, "new")))
        Assert.Contains("new", Names())
    End Sub

    <Fact>
    Public Sub ViewOptionsAreStoredAndTheListRedone()
        Start()
        AnswerFolder(m_Data)
        Click(m_Form.LinkNewFolder)

        m_Answers.Enqueue(Sub(f)
                              Dim dlg As ViewOptDlg = CType(f, ViewOptDlg)
                              dlg.chkShowFolder.Checked = False
                              dlg.chkDefaultExDir.Checked = True
                              dlg.btnCurrentDir.PerformClick()
                              dlg.btnOK.PerformClick()
                          End Sub)
        Click(m_Form.LinkViewOpt)
        Assert.Equal(0, GetStart("ShowFolder"))
        Assert.Equal(m_Data, GetStart("DefFolder"))
        Assert.Equal(New String() {"a", "b", "c", "arc"}, Names())

        ' With the default-folder box cleared, the stored default folder is empty.
        m_Answers.Enqueue(Sub(f)
                              Dim dlg As ViewOptDlg = CType(f, ViewOptDlg)
                              dlg.chkDefaultExDir.Checked = False
                              dlg.btnOK.PerformClick()
                          End Sub)
        Click(m_Form.LinkViewOpt)
        Assert.Equal("", GetStart("DefFolder"))
    End Sub

    <Fact>
    Public Sub ChangeUserFileFolder()
        Start()
        AnswerFolder(m_Out)
        Click(m_Form.LinkUserPath)
        Assert.Equal(m_Out, m_Form.txtUserPath.Text)
        Assert.Equal(m_Out, GetStart("UserFile"))
    End Sub

    <Fact>
    Public Sub HarmlessMistakesAreWarned()
        Start()
        Click(m_Form.LinkDelete)
        Click(m_Form.LinkMakeDir)
        AnswerFolder(m_Data)
        Click(m_Form.LinkNewFolder)
        Click(m_Form.LinkRename)
        SelectItems("a", "b")
        Click(m_Form.LinkRename)
        SelectItems("sub")
        Click(m_Form.LinkRename)
        AnswerName("sub")
        Click(m_Form.LinkMakeDir)
        SelectItems("a")
        AnswerFolder(m_Data)
        Click(m_Form.LinkCopy)
        SelectItems("a")
        AnswerFolder(m_Data)
        Click(m_Form.LinkMove)

        Assert.Equal(New String() {"項目を選択してください", "現在のフォルダが指定されていません", "項目を選択してください",
            "項目を一つだけ選択してください", "フォルダの名前を変更することはできません",
            "同名のフォルダがすでに存在します", "コピー先とコピー元が同じになっています",
            "移動先と移動元が同じになっています"}, m_Messages)
        Assert.True(File.Exists(Path.Combine(m_Data, "a.fst")))
    End Sub

    <Fact>
    Public Sub DataFilesAreCopiedMovedAndDeletedOnDisk()
        SetStart("DefFolder", m_Data)
        Start()

        SelectItems("a", "b")
        AnswerFolder(m_Out)
        Click(m_Form.LinkCopy)
        Assert.Equal("a.fst", File.ReadAllText(Path.Combine(m_Out, "a.fst")))
        Assert.Equal("b.fs3", File.ReadAllText(Path.Combine(m_Out, "b.fs3")))
        Assert.True(File.Exists(Path.Combine(m_Data, "a.fst")))

        SelectItems("c")
        AnswerFolder(m_Out)
        Click(m_Form.LinkMove)
        Assert.Equal("c.gsr", File.ReadAllText(Path.Combine(m_Out, "c.gsr")))
        Assert.False(File.Exists(Path.Combine(m_Data, "c.gsr")))
        Assert.Equal(New String() {"a", "b", "arc", "sub"}, Names())

        SelectItems("a", "b")
        Click(m_Form.LinkDelete)
        Assert.False(File.Exists(Path.Combine(m_Data, "a.fst")))
        Assert.False(File.Exists(Path.Combine(m_Data, "b.fs3")))
        Assert.Equal(New String() {"arc", "sub"}, Names())
    End Sub

    ''' <summary>
    ''' Lays a program in the program folder that records the command line it was started with.
    ''' </summary>
    Private Function LayProgram(ByVal strName As String) As String
        Dim strLog As String = Path.Combine(m_Out, strName & ".log")
        Dim strExe As String = Path.Combine(m_Prog, strName)
        File.WriteAllText(strExe, "#!/bin/sh" & vbLf & "printf '%s\n' ""$*"" > """ & strLog & """" & vbLf)
        Process.Start("chmod", "+x """ & strExe & """").WaitForExit()
        Return strLog
    End Function

    Private Shared Function WaitForLog(ByVal strLog As String) As String
        For i As Integer = 1 To 100
            If File.Exists(strLog) AndAlso File.ReadAllText(strLog) <> "" Then Return File.ReadAllText(strLog).TrimEnd()
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub ProgramsStartFromTheirLinksAndForTheirDataFiles()
        Dim strGosei As String = LayProgram("Gosei.Exe")
        Dim str2D As String = LayProgram("FreeStr2D.Exe")
        Dim strUpdate As String = LayProgram("wiseupdt.exe")
        SetStart("DefFolder", m_Data)
        Start()

        Click(m_Form.LinkGosei)
        Assert.Equal("", WaitForLog(strGosei).Trim())
        SelectItems("a")
        Click(m_Form.LinkRun)
        Assert.Equal(m_Data & "\a.fst", WaitForLog(str2D))
        Click(m_Form.LinkUpdate)
        Assert.NotNull(WaitForLog(strUpdate))

        Click(m_Form.Link3D)
        Assert.Equal(New String() {"ファイルが見つかりません"}, m_Messages)
    End Sub

End Class
