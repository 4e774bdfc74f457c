' Stand-in for the commercial C1.C1Zip zip library, which no package registry here serves. It holds
' only the members that the launcher calls, and hands the zip work to System.IO.Compression. Every
' change is written to the archive at once.
Namespace C1.C1Zip

    Public Class C1ZipFile

        Private m_Entries As C1ZipEntryCollection

        ''' <summary>
        ''' Opens an existing archive. A path that does not exist, or a file that is not a zip, throws.
        ''' </summary>
        Public Sub Open(ByVal fileName As String)
            ZipFile.OpenRead(fileName).Dispose()
            m_Entries = New C1ZipEntryCollection(fileName)
        End Sub

        ''' <summary>Starts a new empty archive at a path where no file is yet.</summary>
        Public Sub Create(ByVal fileName As String)
            ZipFile.Open(fileName, ZipArchiveMode.Create).Dispose()
            m_Entries = New C1ZipEntryCollection(fileName)
        End Sub

        Public ReadOnly Property Entries() As C1ZipEntryCollection
            Get
                Return m_Entries
            End Get
        End Property

    End Class

    Public Class C1ZipEntry

        Private m_FileName As String
        Private m_Date As Date

        Friend Sub New(ByVal entry As ZipArchiveEntry)
            m_FileName = entry.FullName
            m_Date = entry.LastWriteTime.DateTime
        End Sub

        Public ReadOnly Property FileName() As String
            Get
                Return m_FileName
            End Get
        End Property

        Public ReadOnly Property [Date]() As Date
            Get
                Return m_Date
            End Get
        End Property

    End Class

    Public Class C1ZipEntryCollection
        Implements IEnumerable

        Private m_ZipName As String

        Friend Sub New(ByVal zipName As String)
            m_ZipName = zipName
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim list As New ArrayList
            Using zip As ZipArchive = ZipFile.OpenRead(m_ZipName)
                For Each entry As ZipArchiveEntry In zip.Entries
                    list.Add(New C1ZipEntry(entry))
                Next
            End Using
            Return list.GetEnumerator()
        End Function

        ''' <summary>Names are compared without regard to case.</summary>
        Public Function Contains(ByVal name As String) As Boolean
            Using zip As ZipArchive = ZipFile.OpenRead(m_ZipName)
                Return FindEntry(zip, name) IsNot Nothing
            End Using
        End Function

        ''' <summary>Adds a file under its own name, replacing an entry of that name.</summary>
        Public Sub Add(ByVal fileName As String)
            Dim name As String = Path.GetFileName(fileName)
            Using zip As ZipArchive = ZipFile.Open(m_ZipName, ZipArchiveMode.Update)
                Dim old As ZipArchiveEntry = FindEntry(zip, name)
                If old IsNot Nothing Then old.Delete()
                zip.CreateEntryFromFile(fileName, name)
            End Using
        End Sub

        ''' <summary>Extracts an entry into the archive's own folder.</summary>
        Public Sub Extract(ByVal name As String)
            Extract(name, Path.Combine(Path.GetDirectoryName(Path.GetFullPath(m_ZipName)), Path.GetFileName(name)))
        End Sub

        Public Sub Extract(ByVal name As String, ByVal destinationFile As String)
            Using zip As ZipArchive = ZipFile.OpenRead(m_ZipName)
                GetEntry(zip, name).ExtractToFile(destinationFile, True)
            End Using
        End Sub

        Public Sub Remove(ByVal name As String)
            Using zip As ZipArchive = ZipFile.Open(m_ZipName, ZipArchiveMode.Update)
                GetEntry(zip, name).Delete()
            End Using
        End Sub

        Private Function GetEntry(ByVal zip As ZipArchive, ByVal name As String) As ZipArchiveEntry
            Dim entry As ZipArchiveEntry = FindEntry(zip, name)
            If entry Is Nothing Then
                Throw New FileNotFoundException(name & " is not in " & m_ZipName)
            End If
            Return entry
        End Function

        Private Function FindEntry(ByVal zip As ZipArchive, ByVal name As String) As ZipArchiveEntry
            For Each entry As ZipArchiveEntry In zip.Entries
                If String.Compare(entry.FullName, name, True) = 0 Then Return entry
            Next
            Return Nothing
        End Function

    End Class

End Namespace
