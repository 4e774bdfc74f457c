' Launches a family of desktop analysis programs and browses their data files. The Load handler
' reads start-up settings from a per-user registry key, shows each program's version and
' optionally lists a default folder. The current location, strExDir, is either a folder on disk or
' a ZIP archive, and QueryZip decides which by its extension. SearchFiles and SearchZipFiles fill
' three parallel lists (type code, name, time), and InitExList rebuilds the list view from them.
' The delete, copy, move, rename and compress handlers act on the selected rows. They use shell
' file operations for a folder and the shared C1ZipFile m_Zip for an archive.
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports C1.C1Zip

Public Class frmMain

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ' Private
    Private Const KEY_START As String = "Software\Structure\FreeStructure6\Startup"
    Private Const PATH_CHAR As String = "\"
    Private Const ERR_MSG1 As String = "項目を選択してください"
    Private Const ERR_MSG2 As String = "ファイルが見つかりません"
    Private Const VAL_DIR As String = "Dir"
    Private Const VAL_PATH As String = "Path"
    Private Const VAL_FOLDER As String = "ShowFolder"
    Private Const VAL_DEFAULT_FOLDER As String = "DefFolder"
    Private Const VAL_USER_PATH As String = "UserFile"
    Private Const DEFAULT_USER_PATH As String = "\FreeStructure6"
    ''' <summary>
    ''' Type codes 1 to 6 index EXE_NAME, EXE_TITLE and EXT_NAME, 7 marks a sub-folder and 8 a ZIP
    ''' archive. Each row's image index is its code minus 1, and RunFromEx, SetExSel and the rename
    ''' handler recover the code from it.
    ''' </summary>
    Private Const FOLDER_INDEX As Integer = 7

    ''' <summary>
    ''' Parallel arrays indexed by type code 1 to 6. Element 0 is an empty placeholder so that the
    ''' code can be used directly as the index.
    ''' </summary>
    Private EXE_NAME() As String = New String() {"", "FreeStr2D.Exe", "FreeStr3D.Exe", _
     "FreeStrBld.Exe", "FreeStrFem.Exe", "Henshin.Exe", "Gosei.Exe"}
    Private EXE_TITLE() As String = New String() {"", "平面骨組", "立体骨組", "建築骨組", _
     "平面版", "偏心率の計算", "剛性率の計算"}
    ''' <summary>
    ''' Extension for each type code, without the dot. For code 1, a row named "beam" maps to the
    ''' file "beam.fst".
    ''' </summary>
    Private EXT_NAME() As String = New String() {"", "fst", "fs3", "fsb", "fsp", "hsr", "gsr"}

    Private Const HELP_FILE As String = "FST6.CHM"
    Private Const DIR_TOOLS As String = "Tools\"
    Private Const DIR_DOCS As String = "Docs\"
    Private Const DIR_SAMPLES As String = "Samples\"

    Private Const EXT_ZIP As String = "zip"
    Private Const ZIP_INDEX As Integer = 8

    ''' <summary>
    ''' Folder of the running executable, always ending in a backslash. It is used as the program
    ''' folder when the registry gives none.
    ''' </summary>
    Private strApp As String
    ''' <summary>
    ''' Full path of the help file, or "" if that file did not exist at load time, in which case the
    ''' help link does nothing.
    ''' </summary>
    Private strHelp As String '2012.08
    Private strDefaultDir As String
    ''' <summary>
    ''' Folder holding the programs, docs and help, always ending in a backslash, so file names are
    ''' appended to it directly.
    ''' </summary>
    Private strProgramPath As String
    Private strUserPath As String
    ''' <summary>
    ''' The user's documents folder. GetShortPath abbreviates paths under it.
    ''' </summary>
    Private strMyDoc As String
    ''' <summary>
    ''' Current location being listed. It is a folder path, an archive path ending in .zip, or ""
    ''' when nothing is shown.
    ''' </summary>
    Private strExDir As String = ""
    Private strDefaultExDir As String

    ''' <summary>
    ''' strExIndex, strExName and strExTime are kept in step: entry i of each describes the same
    ''' item. They are cleared together and appended together. The type code and the time are stored
    ''' as strings and converted back in InitExList.
    ''' </summary>
    Private strExIndex As New ArrayList
    Private strExName As New ArrayList
    Private strExTime As New ArrayList
    ''' <summary>
    ''' File names, with extension, of the selected data-file rows, filled by SetExSel for the file
    ''' operations.
    ''' </summary>
    Private strExSel As New ArrayList

    ''' <summary>
    ''' Toggle states for the column sorts. SortContents 0 lists items in search order and 1
    ''' reverses it. SortName and SortTime start at -1, so the first click on their column gives 0.
    ''' </summary>
    Private ColumnSort As Integer
    Private SortContents As Integer
    Private SortName As Integer
    Private SortTime As Integer

    ''' <summary>
    ''' When True, sub-folders are listed as well (registry value ShowFolder, default 1).
    ''' </summary>
    Private bShowFolder As Boolean
    Private bDefaultExDir As Boolean
    Private bTrial As Boolean

    ''' <summary>
    ''' One archive object shared by all archive browsing. After SearchZipFiles opens strExDir, the
    ''' entry helpers act on that archive.
    ''' </summary>
    Private m_Zip As C1ZipFile

    ''' <summary>
    ''' Settings are read before the list columns are built, and SearchFiles runs before m_Zip is
    ''' created. The default folder is therefore listed as a folder here; an archive path would
    ''' reach SearchZipFiles with m_Zip still Nothing.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles MyBase.Load

        bTrial = False
        strApp = Application.ExecutablePath
        strApp = System.IO.Path.GetDirectoryName(strApp)
        If Microsoft.VisualBasic.Right(strApp, 1) <> PATH_CHAR Then
            strApp = strApp & PATH_CHAR
        End If

        Dim strValue As String
        Dim nValue As Integer
        Dim regStart As RegistryKey

        Try
            '
            ' レジストリキーの確認
            '
            Dim regStart2 As RegistryKey
            ' If the key is missing, OpenSubKey returns Nothing and Close throws. The Catch then
            ' creates the key, so the reads below always find it.
            regStart2 = Registry.CurrentUser.OpenSubKey(KEY_START, True)
            regStart2.Close()
        Catch
            Dim regStart2 As RegistryKey = _
             Registry.CurrentUser.CreateSubKey(KEY_START)
            regStart2.Close()
        End Try

        '
        ' レジストリから各値の読み出し
        ' 
        regStart = Registry.CurrentUser.OpenSubKey(KEY_START, True)

        ' The Path value, if set, overrides the executable's folder as the program folder. A
        ' trailing backslash is added so that names can be appended.
        strValue = CType(regStart.GetValue(VAL_PATH, ""), String)
        If strValue <> "" Then
            If Microsoft.VisualBasic.Right(strValue, 1) <> PATH_CHAR Then
                strValue = strValue & PATH_CHAR
            End If
            strProgramPath = strValue
        Else
            strProgramPath = strApp
        End If

        strDefaultDir = CType(regStart.GetValue(VAL_DIR, ""), String)

        strMyDoc = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        ' Default user-file folder under the documents folder. A registry UserFile value replaces
        ' it only if that directory exists.
        strUserPath = strMyDoc & DEFAULT_USER_PATH

        strValue = CType(regStart.GetValue(VAL_USER_PATH, ""), String)
        If (strValue <> "") And IO.Directory.Exists(strValue) Then
            strUserPath = strValue
        End If
        txtUserPath.Text = strUserPath

        strHelp = strProgramPath & HELP_FILE
        If IO.File.Exists(strHelp) = False Then
            strHelp = ""
        End If

        ' Any nonzero value, or the missing-value default 1, turns folder listing on.
        nValue = CType(regStart.GetValue(VAL_FOLDER, 1), Integer)
        If nValue = 0 Then
            bShowFolder = False
        Else
            bShowFolder = True
        End If

        bDefaultExDir = False
        ' A default listing folder is used only if it is set and still exists. Otherwise nothing
        ' is listed at start.
        strValue = CType(regStart.GetValue(VAL_DEFAULT_FOLDER, ""), String)
        If (strValue <> "") And IO.Directory.Exists(strValue) Then
            strDefaultExDir = strValue
            bDefaultExDir = True
        End If
        regStart.Close()

        With ListViewEx
            .Columns.Add("種類", 120, HorizontalAlignment.Left)
            .Columns.Add("名前", 180, HorizontalAlignment.Left)
            .Columns.Add("更新日時", 110, HorizontalAlignment.Left)
        End With

        ' Initial sort toggles, matching the reset done in InitExList.
        SortContents = 0
        SortName = -1
        SortTime = -1

        If bDefaultExDir = True Then
            strExDir = strDefaultExDir
            SearchFiles()
        End If

        ' バージョンの表示
        LabelVer2D.Text = GetVerInfo(1)
        ' Each label shows "-" if that program's executable is absent from the program folder.
        LabelVer3D.Text = GetVerInfo(2)
        LabelVerBld.Text = GetVerInfo(3)
        LabelVerPlate.Text = GetVerInfo(4)
        LabelVerHenshin.Text = GetVerInfo(5)
        LabelVerGosei.Text = GetVerInfo(6)

        ' The SaveFileDialog settings below serve the compress handler.
        m_Zip = New C1ZipFile

        SaveFileDialog1.Filter = "ZIPファイル(*.ZIP)|*.ZIP"
        SaveFileDialog1.Title = "書庫ファイルに保存"
        SaveFileDialog1.DefaultExt = EXT_ZIP

    End Sub

    ''' <summary>
    ''' Builds "Ver.major.minor.build" from the executable's file-version resource. It returns "-"
    ''' if the file is not found.
    ''' </summary>
    Private Function GetVerInfo(ByVal nProduct As Integer) As String

        Dim strVerInfo As String
        Dim strExe As String

        strVerInfo = "-"
        strExe = strProgramPath & EXE_NAME(nProduct)

        If IO.File.Exists(strExe) = True Then
            Dim objFVI As FileVersionInfo
            objFVI = FileVersionInfo.GetVersionInfo(strExe)
            strVerInfo = "Ver." & objFVI.FileMajorPart & "." & objFVI.FileMinorPart
            strVerInfo = strVerInfo & "." & objFVI.FileBuildPart
        End If

        Return strVerInfo

    End Function

    ''' <summary>
    ''' Starts program nProduct (1 to 6) from the program folder. Both the executable path and the
    ''' optional parameter are wrapped in double quotes, so paths with spaces survive the Shell
    ''' command line. Example: "C:\P\X.Exe" "D:\d\a.fst". A missing executable or a Shell exception
    ''' is reported by a message box instead of being raised.
    ''' </summary>
    Private Sub RunExe(ByVal nProduct As Integer, ByVal strParam As String)

        Dim strExe As String

        strExe = strProgramPath & EXE_NAME(nProduct)

        If IO.File.Exists(strExe) = False Then
            MsgBox(ERR_MSG2, MsgBoxStyle.Critical, "エラー")
            Exit Sub
        End If

        strExe = """" & strExe & """"

        ' An empty parameter starts the program with no file argument, as the program links do.
        If strParam <> "" Then
            strParam = """" & strParam & """"
            strExe = strExe & " " & strParam
        End If

        Try
            Shell(strExe, AppWinStyle.NormalFocus)
        Catch
            MsgBox("プログラムの起動に失敗しました", MsgBoxStyle.Critical, "エラー")
        End Try

    End Sub

    ''' <summary>
    ''' Builds one filter pair for a file dialog. For ("Plane", "fst") it returns
    ''' "Plane(.fst)|*.fst".
    ''' </summary>
    Private Function GetFilterName(ByVal strName As String, _
    ByVal strExt As String) As String

        GetFilterName = strName & "(." & strExt & ")|*." & strExt

    End Function

    Private Sub LinkUpdate_LinkClicked(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
    Handles LinkUpdate.LinkClicked

        Dim strExe As String = strProgramPath & "wiseupdt.exe"

        If IO.File.Exists(strExe) = False Then
            MsgBox("ファイル wiseupdt.exe が見つかりません", MsgBoxStyle.Critical, "エラー")
            Exit Sub
        End If

        Diagnostics.Process.Start(strExe)

    End Sub

    Private Function GetShortPath(ByVal PathName As String) As String

        Dim SmallPath, NewPath As String

        If PathName.StartsWith(strMyDoc) = True Then
            If PathName = strMyDoc Then
                NewPath = PathName
            Else
                SmallPath = strMyDoc.Substring(0, 3) & "..."
                NewPath = PathName.Replace(strMyDoc, SmallPath)
            End If
        Else
            NewPath = PathName
        End If

        Return NewPath

    End Function

    Private Sub LinkInfo_LinkClicked(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkInfo.LinkClicked

        Dim strDoc As String = strProgramPath & DIR_DOCS & "About.htm"

        If IO.File.Exists(strDoc) = False Then
            MsgBox("ファイル About.htm が見つかりません", MsgBoxStyle.Critical, "エラー")
            Exit Sub
        End If

        Diagnostics.Process.Start(strDoc)

    End Sub

    ''' <summary>
    ''' Appends every file in strExDir with the given extension to the three parallel lists, tagging
    ''' each with type code nIndex. The modification time is stored as a string.
    ''' </summary>
    Private Sub SearchFile(ByVal strExt As String, ByVal nIndex As Integer)

        Dim SrcFile As String
        Dim Files() As String = IO.Directory.GetFiles(strExDir, "*." & strExt)

        For Each SrcFile In Files
            strExIndex.Add(CType(nIndex, String))
            strExName.Add(IO.Path.GetFileName(SrcFile))
            strExTime.Add(CType(IO.File.GetLastWriteTime(SrcFile), String))
        Next

    End Sub

    ''' <summary>
    ''' Appends every sub-folder of strExDir to the parallel lists, tagged with the folder code.
    ''' </summary>
    Private Sub SearchFolder(ByVal nIndex As Integer)

        Dim SrcFile As String
        Dim Files() As String = IO.Directory.GetDirectories(strExDir)

        For Each SrcFile In Files
            strExIndex.Add(CType(nIndex, String))
            strExName.Add(IO.Path.GetFileName(SrcFile))
            strExTime.Add(CType(IO.File.GetLastWriteTime(SrcFile), String))
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds the listing for strExDir. An archive path is handed to SearchZipFiles. A folder
    ''' that no longer exists clears the location, the lists and the view. Otherwise the listing is
    ''' gathered in a fixed order: types 1 to 6, then archives, then folders when enabled. The order
    ''' matters because the type-column toggle only shows it forward or reversed.
    ''' </summary>
    Private Sub SearchFiles()

        If QueryZip() = True Then
            SearchZipFiles()
            Exit Sub
        End If

        ' Reached when a folder was deleted or renamed outside the program, or when the location
        ' is "". The view ends up empty and strExDir becomes "".
        If IO.Directory.Exists(strExDir) = False Then
            strExDir = ""
            LabelExDir.Text = ""
            strExIndex.Clear()
            strExName.Clear()
            strExTime.Clear()
            ListViewEx.Items.Clear()
            Exit Sub
        End If

        LabelExDir.Text = GetShortPath(strExDir)
        strExIndex.Clear()
        strExName.Clear()
        strExTime.Clear()

        For I As Integer = 1 To 6
            SearchFile(EXT_NAME(I), I)
        Next
        SearchFile(EXT_ZIP, ZIP_INDEX)

        If bShowFolder = True Then
            SearchFolder(FOLDER_INDEX)
        End If

        ' A fresh listing always starts in search order.
        SortContents = 0
        InitExList()

    End Sub

    ''' <summary>
    ''' Lists the data files inside the archive at strExDir. If the archive cannot be opened, a
    ''' message is shown and the listing falls back to the folder that contains it. Only entries
    ''' with the six data extensions are listed; nested archives and folders inside it are not
    ''' listed.
    ''' </summary>
    Private Sub SearchZipFiles()

        LabelExDir.Text = GetShortPath(strExDir)
        strExIndex.Clear()
        strExName.Clear()
        strExTime.Clear()
        ListViewEx.Items.Clear()

        Try
            m_Zip.Open(strExDir)

        Catch
            MsgBox("無効な ZIP ファイルです", _
              MsgBoxStyle.Critical, "エラー")
            ' The list goes back to the folder that holds the archive.
            strExDir = IO.Path.GetDirectoryName(strExDir)
            SearchFiles()
            Return
        End Try

        ' Six passes over the entries, one per extension, so the rows come out grouped by type as
        ' in a folder listing.
        For I As Integer = 1 To 6
            SearchZipFile("." & EXT_NAME(I), I)
        Next

        SortContents = 0
        InitExList()

    End Sub

    ''' <summary>
    ''' Adds the archive entries whose extension matches strExt, compared without regard to case.
    ''' Only the file-name part of each entry is stored, so entries in sub-paths show their bare
    ''' name. An empty strExt would accept every entry.
    ''' </summary>
    Private Sub SearchZipFile(ByVal strExt As String, ByVal nIndex As Integer)

        For Each Entry As C1ZipEntry In m_Zip.Entries
            If (strExt <> "") AndAlso _
            (IO.Path.GetExtension(Entry.FileName).ToLower <> strExt.ToLower) Then
                ' Skip filter
            Else
                strExIndex.Add(CType(nIndex, String))
                strExName.Add(IO.Path.GetFileName(Entry.FileName))
                strExTime.Add(CType(Entry.Date, String))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Repopulates the list view from the parallel lists. The comparer is removed first so that
    ''' rows stay in list order. With SortContents 1 the lists are read backwards: with 3 items, row
    ''' 0 shows item 2. The first column shows the type title, "書庫ファイル" for an archive and "" for a
    ''' folder. The name column shows the name without extension, and the time column shows
    ''' "yyyy/MM/dd HH:mm".
    ''' </summary>
    Private Sub InitExList()

        ListViewEx.ListViewItemSorter = Nothing
        ListViewEx.Items.Clear()

        For I As Integer = 0 To strExName.Count - 1
            Dim Index As Integer
            If SortContents = 0 Then
                Index = I
            Else
                Index = strExName.Count - 1 - I
            End If

            Dim strFile As String
            Dim nFile As Integer
            Dim TimeStamp As Date
            Dim strDate As String
            Dim lvi As ListViewItem
            Const JP_ZIP As String = "書庫ファイル"

            nFile = CType(strExIndex.Item(Index), Integer)
            If nFile < FOLDER_INDEX Then
                strFile = EXE_TITLE(nFile)
            ElseIf nFile = ZIP_INDEX Then
                strFile = JP_ZIP
            Else
                strFile = ""
            End If

            ' Converts the stored time string back to a Date. This relies on the string round trip
            ' using the same culture.
            TimeStamp = CType(strExTime.Item(Index), Date)
            strDate = Format(TimeStamp, "yyyy/MM/dd HH:mm")

            ' The image index is code minus 1, for example 6 for a folder and 7 for an archive.
            ' Other handlers read the code back from it.
            lvi = New ListViewItem(strFile, nFile - 1)
            ListViewEx.Items.Add(lvi)
            lvi.SubItems.Add( _
             IO.Path.GetFileNameWithoutExtension(CType(strExName(Index), String)))
            lvi.SubItems.Add(strDate)

        Next

        ' A rebuilt list is unsorted, so the next click on name or time starts again at 0.
        SortName = -1
        SortTime = -1

    End Sub

    ''' <summary>
    ''' Column 0 toggles between forward and reverse search order by rebuilding the rows. Columns 1
    ''' and 2 install a ListViewItemComparer for that column, passing a toggle that alternates 0, 1,
    ''' 0, ... on each click.
    ''' </summary>
    Private Sub ListViewEx_ColumnClick(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.ColumnClickEventArgs) _
    Handles ListViewEx.ColumnClick

        Select Case e.Column
            Case 0 ' 種類
                ListViewEx.ListViewItemSorter = Nothing
                SortContents = (SortContents + 1) Mod 2
                InitExList()
            Case 1 ' 名前
                SortName = (SortName + 1) Mod 2
                ListViewEx.ListViewItemSorter = _
                   New ListViewItemComparer(e.Column, SortName)
            Case 2 ' 更新日時
                SortTime = (SortTime + 1) Mod 2
                ListViewEx.ListViewItemSorter = _
                   New ListViewItemComparer(e.Column, SortTime)
        End Select

    End Sub

    Private Sub ShowWarning(ByVal strMessage As String)

        MsgBox(strMessage, MsgBoxStyle.Exclamation, "警告")

    End Sub

    ''' <summary>
    ''' Returns the index of the single selected row. With no selection, or with more than one row
    ''' selected, it shows a warning and returns -1.
    ''' </summary>
    Private Function GetSelIndex() As Integer

        Dim nCount As Integer
        Dim nIndex As Integer
        nCount = ListViewEx.SelectedItems.Count

        If nCount = 0 Then
            ShowWarning(ERR_MSG1)
            nIndex = -1
        ElseIf nCount <> 1 Then
            ShowWarning("項目を一つだけ選択してください")
            nIndex = -1
        Else
            nIndex = ListViewEx.SelectedIndices(0)
        End If

        Return nIndex

    End Function

    ''' <summary>
    ''' Acts on the single selected row. A data file opens in its program with the full file path as
    ''' argument. A folder becomes the new location. An archive becomes the new location and its
    ''' contents are listed. The selection is cleared afterwards.
    ''' </summary>
    Private Sub RunFromEx()

        Dim nIndex As Integer
        nIndex = GetSelIndex()

        If nIndex = -1 Then Exit Sub

        Dim strFile As String
        Dim nFile As Integer
        strFile = ListViewEx.Items(nIndex).SubItems(1).Text
        nFile = ListViewEx.Items(nIndex).ImageIndex + 1

        If nFile < FOLDER_INDEX Then
            Dim strPath As String
            strPath = strExDir & PATH_CHAR & strFile _
            & "." & EXT_NAME(nFile)
            RunExe(nFile, strPath)
        ElseIf nFile = FOLDER_INDEX Then
            ' Descends into the folder by appending its name; the name column holds the full
            ' folder name because folders have no extension to strip.
            strExDir = strExDir & PATH_CHAR & strFile
            SearchFiles()
        Else
            ' The ".zip" extension removed for display is added back to form the archive path.
            strExDir = strExDir & PATH_CHAR & strFile & "." & EXT_ZIP
            SearchZipFiles()
        End If

        ListViewEx.SelectedItems.Clear()

    End Sub

    Private Sub LinkRun_LinkClicked(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkRun.LinkClicked

        RunFromEx()

    End Sub

    Private Sub ListViewEx_DoubleClick(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) Handles ListViewEx.DoubleClick

        RunFromEx()

    End Sub

    Private Sub LinkNewFolder_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkNewFolder.LinkClicked

        FolderBrowserDialog1.Description = "表示するフォルダを選択してください"
        ' The dialog opens at the current location; if that is "" the dialog uses its own default.
        FolderBrowserDialog1.SelectedPath = strExDir
        If FolderBrowserDialog1.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If

        strExDir = FolderBrowserDialog1.SelectedPath
        SearchFiles()

    End Sub

    ''' <summary>
    ''' Moves up one level from the current folder or archive. A parent of three characters or
    ''' fewer, such as "C:\", is refused. GetDirectoryName gives Nothing for a root, which compares
    ''' equal to "" here.
    ''' </summary>
    Private Sub LinkUpperFolder_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkUpperFolder.LinkClicked

        If strExDir = "" Then Exit Sub
        Dim strFolder As String = System.IO.Path.GetDirectoryName(strExDir)
        If strFolder = "" OrElse strFolder.Length <= 3 Then
            ShowWarning("上位のフォルダを表示できません")
            Exit Sub
        End If

        strExDir = strFolder
        SearchFiles()

    End Sub

    Private Sub LinkRefreshEx_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkRefreshEx.LinkClicked

        ' Only a location that is set is re-listed.
        If strExDir <> "" Then
            SearchFiles()
        End If

    End Sub

    ''' <summary>
    ''' The dialog receives copies of the view settings. On OK they are taken back and ShowFolder (1
    ''' or 0) and DefFolder are saved to the registry. The listing is refreshed only if folder
    ''' display changed, because that is the only option here that alters the current listing.
    ''' </summary>
    Private Sub LinkViewOpt_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkViewOpt.LinkClicked

        Dim OldShowFolder As Boolean

        Dim ViewOptDlg As New ViewOptDlg
        OldShowFolder = bShowFolder

        With ViewOptDlg
            .m_strDefaultExDir = strDefaultExDir
            .m_strExDir = strExDir
            .m_bShowFolder = bShowFolder
            .m_bDefaultExDir = bDefaultExDir
            .SetData()
            If .ShowDialog() = DialogResult.OK Then
                strDefaultExDir = .m_strDefaultExDir
                bShowFolder = .m_bShowFolder
                bDefaultExDir = .m_bDefaultExDir

                Dim regStart As RegistryKey = _
                 Registry.CurrentUser.OpenSubKey(KEY_START, True)
                Dim nValue As Integer
                If bShowFolder Then nValue = 1 Else nValue = 0
                regStart.SetValue(VAL_FOLDER, nValue)
                regStart.SetValue(VAL_DEFAULT_FOLDER, strDefaultExDir)

                regStart.Close()

                If OldShowFolder <> bShowFolder Then
                    SearchFiles()
                End If
            End If

        End With

        ViewOptDlg.Dispose()

    End Sub

    ''' <summary>
    ''' Fills strExSel with the file names, extension restored, of the selected rows with type codes
    ''' 1 to 6. For example, a type-1 row "beam" becomes "beam.fst". Selected folders and archives
    ''' are skipped. It returns False, with a warning only when nothing is selected at all, if no
    ''' row qualifies.
    ''' </summary>
    Private Function SetExSel() As Boolean

        Dim nSel As Integer
        Dim nCount As Integer

        nSel = ListViewEx.SelectedItems.Count
        If nSel = 0 Then
            ShowWarning(ERR_MSG1)
            Return False
        End If

        Dim I As Integer
        Dim nIndex As Integer
        Dim nFile As Integer
        Dim strFile As String
        nCount = 0
        strExSel.Clear()

        For I = 0 To nSel - 1
            nIndex = ListViewEx.SelectedItems(I).Index
            nFile = ListViewEx.Items(nIndex).ImageIndex + 1

            If nFile < FOLDER_INDEX Then
                strFile = strExDir & PATH_CHAR _
                & ListViewEx.Items(nIndex).SubItems(1).Text _
                & "." & EXT_NAME(nFile)
                strExSel.Add(IO.Path.GetFileName(strFile))
                nCount = nCount + 1
            End If
        Next

        If nCount > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Deletes the selected data files, either through the shell from the current folder or as
    ''' entries of the open archive. The list is then rebuilt either way.
    ''' </summary>
    Private Sub LinkDelete_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkDelete.LinkClicked

        If SetExSel() = True Then

            Dim aPath As String = ""
            Dim I As Integer
            Dim sh As New NativeMethods.SHFILEOPSTRUCT

            If QueryZip() = False Then
                ' ファイルの削除

                For I = 0 To strExSel.Count - 1
                    ' The shell expects one string of paths, each ended by a null character, for
                    ' example "D:\w\a.fst" & Chr(0) & "D:\w\b.fsb" & Chr(0).
                    aPath = aPath & strExDir & PATH_CHAR _
                    & strExSel.Item(I) & vbNullChar
                Next

                Try
                    sh.hwnd = IntPtr.Zero
                    sh.wFunc = 3 ' FO_DELETE
                    sh.pFrom = aPath
                    sh.pTo = Nothing
                    sh.fFlags = &H40 ' FOF_ALLOWUNDO
                    sh.fAnyOperationsAborted = 0
                    sh.hNameMappings = IntPtr.Zero
                    NativeMethods.SHFileOperation(sh)
                Catch Err As Exception
                    ShowWarning("ファイルの削除に失敗しました")
                    Throw
                End Try
            Else
                ' Each entry is removed from m_Zip by its name. A missing name shows an error and
                ' moves on to the next entry.
                For I = 0 To strExSel.Count - 1
                    DeleteZipFile(CType(strExSel.Item(I), String))
                Next
            End If

        End If

        ListViewEx.SelectedItems.Clear()
        SearchFiles()

    End Sub

    ''' <summary>
    ''' Copies the selected data files to a chosen folder. Copying a folder onto itself is refused.
    ''' From an archive, each entry is extracted instead. The current listing is not rebuilt
    ''' afterwards.
    ''' </summary>
    Private Sub LinkCopy_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkCopy.LinkClicked

        If SetExSel() = True Then

            Dim aPath As String = ""
            Dim bPath As String = ""
            Dim I As Integer
            Dim sh As New NativeMethods.SHFILEOPSTRUCT

            FolderBrowserDialog1.Description = "コピー先のフォルダを指定してください"
            If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then

                Dim strDestination As String = FolderBrowserDialog1.SelectedPath

                If QueryZip() = False Then
                    ' ファイルのコピー

                    If strDestination = strExDir Then
                        ShowWarning("コピー先とコピー元が同じになっています")
                        ListViewEx.SelectedItems.Clear()
                        Exit Sub
                    End If

                    For I = 0 To strExSel.Count - 1
                        aPath = aPath & strExDir & PATH_CHAR _
                        & strExSel.Item(I) & vbNullChar
                        ' The destination folder is repeated once per source, so both lists have
                        ' the same number of null-ended items.
                        bPath = bPath & strDestination & vbNullChar
                    Next

                    Try
                        sh.hwnd = IntPtr.Zero
                        sh.wFunc = 2 ' FO_COPY
                        sh.pFrom = aPath
                        sh.pTo = bPath
                        sh.fFlags = &H40 ' FOF_ALLOWUNDO
                        sh.fAnyOperationsAborted = 0
                        sh.hNameMappings = IntPtr.Zero
                        NativeMethods.SHFileOperation(sh)
                    Catch Err As Exception
                        ShowWarning("ファイルのコピーに失敗しました")
                        Throw
                    End Try
                Else
                    For I = 0 To strExSel.Count - 1
                        ' When the destination is the folder holding the archive, the
                        ' single-argument Extract is used. Otherwise the target is
                        ' destination\name.
                        If System.IO.Path.GetDirectoryName(strExDir) = strDestination Then
                            bPath = ""
                        Else
                            bPath = strDestination & PATH_CHAR & strExSel.Item(I)
                        End If
                        ExtractZipFile(CType(strExSel.Item(I), String), bPath)
                    Next
                End If

            End If

        End If

        ListViewEx.SelectedItems.Clear()

    End Sub

    ''' <summary>
    ''' Like the copy handler, but the sources are moved. Archive entries are extracted and then
    ''' removed by MoveZipFile. There is no same-folder check when the source is an archive. The
    ''' list is rebuilt afterwards.
    ''' </summary>
    Private Sub LinkMove_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkMove.LinkClicked

        If SetExSel() = True Then

            Dim aPath As String = ""
            Dim bPath As String = ""
            Dim I As Integer
            Dim sh As New NativeMethods.SHFILEOPSTRUCT

            FolderBrowserDialog1.Description = "移動先のフォルダを指定してください"
            If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then

                Dim strDestination As String = FolderBrowserDialog1.SelectedPath

                If QueryZip() = False Then
                    ' ファイルの移動

                    If strDestination = strExDir Then
                        ShowWarning("移動先と移動元が同じになっています")
                        ListViewEx.SelectedItems.Clear()
                        Exit Sub
                    End If

                    For I = 0 To strExSel.Count - 1
                        aPath = aPath & strExDir & PATH_CHAR _
                        & strExSel.Item(I) & vbNullChar
                        bPath = bPath & strDestination & vbNullChar
                    Next

                    Try
                        sh.hwnd = IntPtr.Zero
                        sh.wFunc = 1 ' FO_MOVE
                        sh.pFrom = aPath
                        sh.pTo = bPath
                        sh.fFlags = &H40 ' FOF_ALLOWUNDO
                        sh.fAnyOperationsAborted = 0
                        sh.hNameMappings = IntPtr.Zero
                        NativeMethods.SHFileOperation(sh)
                    Catch Err As Exception
                        ShowWarning("ファイルの移動に失敗しました")
                        Throw
                    End Try
                Else
                    For I = 0 To strExSel.Count - 1
                        bPath = strDestination & PATH_CHAR & strExSel.Item(I)
                        MoveZipFile(CType(strExSel.Item(I), String), bPath)
                    Next
                End If

            End If

        End If

        ListViewEx.SelectedItems.Clear()
        SearchFiles()

    End Sub

    ''' <summary>
    ''' Renames the single selected file or archive through a name dialog. The user types the name
    ''' without extension and strExt is appended to both the old and new paths.
    ''' </summary>
    Private Sub LinkRename_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkRename.LinkClicked

        Dim nIndex As Integer
        nIndex = GetSelIndex()

        If nIndex = -1 Then Exit Sub

        Dim nFile As Integer
        nFile = ListViewEx.Items(nIndex).ImageIndex + 1

        ' Folders are refused here. Every other type is renamed with its own extension added back,
        ' ".zip" for an archive.
        If nFile = FOLDER_INDEX Then
            ShowWarning("フォルダの名前を変更することはできません")
            ListViewEx.SelectedItems.Clear()
            Exit Sub
        End If

        Dim strExt As String = "." & If(nFile = ZIP_INDEX, EXT_ZIP, EXT_NAME(nFile))
        Dim strPath As String
        strPath = strExDir & PATH_CHAR _
         & ListViewEx.Items(nIndex).SubItems(1).Text & strExt

        Dim InpNameDlg As New InpNameDlg
        With InpNameDlg
            .m_Info1 = "新しいファイル名を入力してください"
            .m_Info2 = "注） 拡張子の入力は不要です"
            .m_Name = ListViewEx.Items(nIndex).SubItems(1).Text
            .SetData()
            If .ShowDialog() = DialogResult.OK Then
                Dim strNewPath As String
                Dim strNewName As String
                strNewName = .m_Name
                If QueryZip() = False Then
                    strNewPath = strExDir & PATH_CHAR & strNewName & strExt

                    ' An unchanged name is skipped, so File.Move is not asked to move a file onto
                    ' itself.
                    If strNewPath <> strPath Then
                        Try
                            IO.File.Move(strPath, strNewPath)
                            ListViewEx.Items(nIndex).SubItems(1).Text = strNewName
                        Catch Err As Exception
                            ShowWarning("ファイル名の変更に失敗しました")
                            Exit Sub
                        End Try
                    End If
                Else
                    ' Inside an archive, the old and new entry names both carry the same
                    ' extension.
                    RenameZipFile(ListViewEx.Items(nIndex).SubItems(1).Text & strExt, _
                     strNewName & strExt)
                End If
            End If
        End With

        InpNameDlg.Dispose()
        ListViewEx.SelectedItems.Clear()
        SearchFiles()

    End Sub

    Private Sub LinkMakeDir_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkMakeDir.LinkClicked

        Dim aPath As String
        Dim Err As Exception

        ' A folder can be created only inside a real folder, not inside an archive or when nothing
        ' is listed.
        If strExDir = "" Then
            ShowWarning("現在のフォルダが指定されていません")
            Exit Sub
        End If

        If QueryZip() = True Then
            ShowWarning("書庫ファイル内にフォルダを作成することはできません")
            Exit Sub
        End If

        Dim InpNameDlg As New InpNameDlg
        With InpNameDlg
            .m_Info1 = "現在のフォルダ内に新しいフォルダを作成します"
            .m_Info2 = "新しいフォルダ名を入力してください"
            .m_Name = ""
            .SetData()
            If .ShowDialog() = DialogResult.OK Then
                aPath = strExDir & PATH_CHAR & .m_Name
                If IO.Directory.Exists(aPath) Then
                    ShowWarning("同名のフォルダがすでに存在します")
                Else
                    Try
                        IO.Directory.CreateDirectory(aPath)
                    Catch Err
                        ShowWarning("フォルダの作成に失敗しました")
                    End Try
                End If

            End If
        End With

        InpNameDlg.Dispose()
        ' A new folder only shows when folders are listed, so the list is rebuilt only then.
        If bShowFolder = True Then
            SearchFiles()
        End If

    End Sub

    Private Sub LinkTutrial2D_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkTutrial2D.LinkClicked

        Dim strDoc As String = strProgramPath & DIR_DOCS & "Tutrial2D.pdf"

        If IO.File.Exists(strDoc) = False Then
            MsgBox("ファイル Tutrial2D.pdf が見つかりません", MsgBoxStyle.Critical, "エラー")
            Exit Sub
        End If

        Diagnostics.Process.Start(strDoc)

    End Sub

    Private Sub LinkTutrial3D_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkTutrial3D.LinkClicked

        Dim strDoc As String = strProgramPath & DIR_DOCS & "Tutrial3D.pdf"

        If IO.File.Exists(strDoc) = False Then
            MsgBox("ファイル Tutrial3D.pdf が見つかりません", MsgBoxStyle.Critical, "エラー")
            Exit Sub
        End If

        Diagnostics.Process.Start(strDoc)

    End Sub

    Private Sub LinkTutrialBld_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkTutrialBld.LinkClicked

        Dim strDoc As String = strProgramPath & DIR_DOCS & "TutrialBld.pdf"

        If IO.File.Exists(strDoc) = False Then
            MsgBox("ファイル TutrialBld.pdf が見つかりません", MsgBoxStyle.Critical, "エラー")
            Exit Sub
        End If

        Diagnostics.Process.Start(strDoc)

    End Sub

    Private Sub LinkTutrialFem_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkTutrialFem.LinkClicked

        Dim strDoc As String = strProgramPath & DIR_DOCS & "TutrialFem.pdf"

        If IO.File.Exists(strDoc) = False Then
            MsgBox("ファイル TutrialFem.pdf が見つかりません", MsgBoxStyle.Critical, "エラー")
            Exit Sub
        End If

        Diagnostics.Process.Start(strDoc)

    End Sub

    Private Sub LinkHelp_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkHelp.LinkClicked

        ' strHelp was cleared at load if the help file was missing.
        If strHelp <> "" Then '2012.08
            Help.ShowHelp(Me, strHelp, HelpNavigator.TableOfContents)
        End If

    End Sub

    Private Sub LinkClose_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkClose.LinkClicked

        Me.Close()

    End Sub

    Private Sub LinkHistory_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkHistory.LinkClicked

        Dim strDoc As String = strProgramPath & DIR_DOCS & "history.htm"

        If IO.File.Exists(strDoc) = False Then
            MsgBox("ファイル History.htm が見つかりません", MsgBoxStyle.Critical, "エラー")
            Exit Sub
        End If

        Diagnostics.Process.Start(strDoc)

    End Sub

    ''' <summary>
    ''' The six program links start programs 1 to 6 with no file, using the same codes as EXE_NAME.
    ''' </summary>
    Private Sub Link2D_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles Link2D.LinkClicked

        RunExe(1, "")

    End Sub

    Private Sub Link3D_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles Link3D.LinkClicked

        RunExe(2, "")

    End Sub

    Private Sub LinkBld_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkBld.LinkClicked

        RunExe(3, "")

    End Sub

    Private Sub LinkFem_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkFem.LinkClicked

        RunExe(4, "")

    End Sub

    Private Sub LinkHenshin_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkHenshin.LinkClicked

        RunExe(5, "")

    End Sub

    Private Sub LinkGosei_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkGosei.LinkClicked

        RunExe(6, "")

    End Sub

    Private Sub LinkManual_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkManual.LinkClicked

        Diagnostics.Process.Start("http://www.vendor.example/manual.html")

    End Sub

    ''' <summary>
    ''' Chooses the user-file folder. The choice is shown in txtUserPath and saved as the registry
    ''' value UserFile, which the Load handler reads back if that folder exists.
    ''' </summary>
    Private Sub LinkUserPath_LinkClicked(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
    Handles LinkUserPath.LinkClicked

        FolderBrowserDialog1.Description = "ユーザー定義ファイルの格納先を選択してください"
        If IO.Directory.Exists(strUserPath) = True Then
            FolderBrowserDialog1.SelectedPath = strUserPath
        End If
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            strUserPath = FolderBrowserDialog1.SelectedPath
            txtUserPath.Text = strUserPath

            Dim regStart As RegistryKey = _
             Registry.CurrentUser.OpenSubKey(KEY_START, True)
            regStart.SetValue(VAL_USER_PATH, strUserPath)
            regStart.Close()
        End If

    End Sub

    ''' <summary>
    ''' The location counts as an archive purely by its ".zip" extension, in any case. For example,
    ''' "D:\w\set.ZIP" gives True.
    ''' </summary>
    Private Function QueryZip() As Boolean

        If IO.Path.GetExtension(strExDir).ToUpper() = ".ZIP" Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Adds a file on disk to m_Zip. It returns 1 on success and 0 after showing a message if the
    ''' file is missing or the add fails.
    ''' </summary>
    Private Function CompressZipFile(ByVal strFile As String) As Integer

        Dim Result As Integer = 1

        If IO.File.Exists(strFile) = False Then
            MsgBox("無効なファイルです", _
                   MsgBoxStyle.Critical, "致命的エラー")
            Return 0
        End If

        Try
            m_Zip.Entries.Add(strFile)
        Catch
            ShowError()
            Result = 0
        End Try

        Return Result

    End Function

    ''' <summary>
    ''' Extracts entry strEntry from m_Zip. An empty strDestFile uses the single-argument Extract;
    ''' otherwise the entry is written to strDestFile. It returns 1 on success and 0 after an error
    ''' message, including when no entry has that name.
    ''' </summary>
    Private Function ExtractZipFile(ByVal strEntry As String, ByVal strDestFile As String) As Integer

        Dim Result As Integer = 1

        If m_Zip.Entries.Contains(strEntry) = True Then
            Try
                If strDestFile = "" Then
                    m_Zip.Entries.Extract(strEntry)
                Else
                    m_Zip.Entries.Extract(strEntry, strDestFile)
                End If
            Catch
                ShowError()
                Result = 0
            End Try
        Else
            ShowError()
            Return 0
        End If

        Return Result

    End Function

    ''' <summary>
    ''' Removes entry strEntry from m_Zip, returning 1, or 0 after an error message.
    ''' </summary>
    Private Function DeleteZipFile(ByVal strEntry As String) As Integer

        Dim Result As Integer = 1

        If m_Zip.Entries.Contains(strEntry) = True Then
            Try
                m_Zip.Entries.Remove(strEntry)
            Catch
                ShowError()
                Result = 0
            End Try
        Else
            ShowError()
            Return 0
        End If

        Return Result

    End Function

    ''' <summary>
    ''' Extracts the entry to strDestFile and then removes it from the archive. The order keeps the
    ''' data if extraction throws, since the removal is then skipped. An empty destination is
    ''' rejected.
    ''' </summary>
    Private Function MoveZipFile(ByVal strEntry As String, ByVal strDestFile As String) As Integer

        If strDestFile = "" Then
            ShowError()
            Return 0
        End If

        Dim Result As Integer = 1
        If m_Zip.Entries.Contains(strEntry) = True Then
            Try
                m_Zip.Entries.Extract(strEntry, strDestFile)
                m_Zip.Entries.Remove(strEntry)
            Catch
                ShowError()
                Result = 0
            End Try
        Else
            ShowError()
            Return 0
        End If

        Return Result

    End Function

    ''' <summary>
    ''' Renames an entry by extracting it to the temp folder under the new name, removing the old
    ''' entry and adding the temp file back. The temp copy is then deleted. Each step must follow
    ''' the previous one: removing before extracting would lose the data. It returns 1, or 0 after
    ''' an error message.
    ''' </summary>
    Private Function RenameZipFile(ByVal strEntry As String, ByVal strNewEntry As String) As Integer

        If strNewEntry = "" Then
            ShowError()
            Return 0
        End If

        Dim Result As Integer = 1

        If m_Zip.Entries.Contains(strEntry) = True Then
            Dim aPath As String = IO.Path.GetTempPath
            If Microsoft.VisualBasic.Right(aPath, 1) <> PATH_CHAR Then
                aPath = aPath & PATH_CHAR
            End If
            aPath = aPath + strNewEntry

            Try
                m_Zip.Entries.Extract(strEntry, aPath)
                m_Zip.Entries.Remove(strEntry)
                m_Zip.Entries.Add(aPath)
                IO.File.Delete(aPath)
            Catch
                ShowError()
                Result = 0
            End Try
        Else
            ShowError()
            Return 0
        End If

        Return Result

    End Function

    ''' <summary>
    ''' Shared failure message for all the archive-entry helpers.
    ''' </summary>
    Private Sub ShowError()

        MsgBox("操作に失敗しました", _
            MsgBoxStyle.Critical, "致命的エラー")

    End Sub

    ''' <summary>
    ''' Adds the selected data files to a ZIP file chosen in the save dialog. An existing file is
    ''' opened so that the files are added to it, and a new name is created. Files in a folder are
    ''' added directly from strExDir. Entries from the current archive are first extracted to the
    ''' temp folder, added, and then deleted from the temp folder.
    ''' </summary>
    Private Sub LinkCompress_LinkClicked(ByVal sender As System.Object, _
     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
     Handles LinkCompress.LinkClicked

        If SetExSel() = False Then Exit Sub

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim aFile As String
            Dim nCount As Integer

            aFile = SaveFileDialog1.FileName
            Dim Zip As New C1ZipFile

            Try
                If IO.File.Exists(aFile) Then
                    Zip.Open(aFile)
                Else
                    Zip.Create(aFile)
                End If
            Catch
                MsgBox("無効な ZIP ファイルです", _
                    MsgBoxStyle.Critical, "エラー")
                Return
            End Try

            Dim tempFile As String
            Dim TempPath As String

            If QueryZip() = False Then
                For nCount = 0 To strExSel.Count - 1
                    tempFile = strExDir & PATH_CHAR & strExSel.Item(nCount)
                    Zip.Entries.Add(tempFile)
                Next
            Else
                TempPath = System.IO.Path.GetTempPath
                If Microsoft.VisualBasic.Right(TempPath, 1) <> PATH_CHAR Then
                    TempPath = TempPath & PATH_CHAR
                End If
                For nCount = 0 To strExSel.Count - 1
                    tempFile = TempPath & strExSel.Item(nCount)
                    ' Only entries that were extracted successfully (result 1) are added, so a
                    ' failed extraction leaves no file to add or delete.
                    If ExtractZipFile(CType(strExSel.Item(nCount), String), tempFile) = 1 Then
                        Zip.Entries.Add(tempFile)
                        IO.File.Delete(tempFile)
                    End If
                Next
            End If
        End If

    End Sub

End Class
