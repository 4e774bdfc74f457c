' Converts a structural model file named on the command line into comma-separated text files in
' the user's temp folder, then reports the outcome in the registry. Main chooses the route by
' extension. A .oryoku file goes to ConvertKantan, which reads fixed-layout binary records into
' Node, Memb and MatList and has PutKantanInfo write them to xmltmp1.txt. Any other file is parsed
' as XML by ConvertXml, which streams each Node element through PutNodeInfo to xmltmp1.txt and
' each Member element through PutMembInfo to xmltmp2.txt. GetNodeLoad and GetMembLoad fill the
' shared LoadBuf table, which each Put routine clears before reading its element and writes out
' right after. nNode, nMemb and the 1 or 0 result are what Main finally stores.
Option Strict Off
Option Explicit On


Imports Microsoft.Win32
Imports System.IO
Imports System.Xml

Module MainMod

    Private Const REG_APP As String = "FreeStr"
    Private Const REG_IMPORT As String = "Import"
    ''' <summary>
    ''' Field separator for every output line; values are written unquoted.
    ''' </summary>
    Private Const SEPARATER As String = ","

    ''' <summary>
    ''' Both files go into the folder passed as OutputPath and are overwritten on each run; the
    ''' binary route writes only the first.
    ''' </summary>
    Private Const OUT_FILE1 = "xmltmp1.txt"
    Private Const OUT_FILE2 = "xmltmp2.txt"

    ''' <summary>
    ''' Default top row index of LoadBuf. Load-case IDs start at 1, so row 0 is never filled.
    ''' </summary>
    Private Const MAX_LOAD_CASE = 255
    ''' <summary>
    ''' Top column index of LoadBuf. Members use columns 0 to 9 for ten load values; nodes use only
    ''' columns 0 to 5.
    ''' </summary>
    Private Const MAX_LOAD_BUF = 9

    Private Const REG_KEY As String = "Software\Structure\FreeStructure6\Import"

    ''' <summary>
    ''' Scratch table for the element being converted, indexed by load-case ID and then load
    ''' component: zeroed, filled by GetNodeLoad or GetMembLoad, then written row by row.
    ''' </summary>
    Private LoadBuf(MAX_LOAD_CASE, MAX_LOAD_BUF) As Single
    Private nLoadCaseCount As Integer

    ''' <summary>
    ''' In the XML route these count Node and Member elements. In the binary route they hold header
    ''' values that are the highest index in Node and Memb, so the record count is one more.
    ''' </summary>
    Private nNode As Integer
    Private nMemb As Integer

    ''' <summary>
    ''' FileGet fills these structures whole, so field order and the array sizes set by ReDim in
    ''' ConvertKantan fix the binary record layout.
    ''' </summary>
    Public Structure OneNode
        Dim dati1() As Integer          'BC(12)
        Dim dati2() As Integer          'BC(1-5)
        Dim datf1() As Double           'L(1-2)
        Dim datf2(,) As Double          'C(3,9), C(1,9), C(2,9)
        Dim resf(,) As Double
    End Structure


    Public Structure OneMemb
        Dim dati1() As Integer          'BC(24), used(1)
        Dim dati2() As Integer          'ELIST
        Dim dati3(,) As Integer         'PACXN
        Dim datf1() As Double           'A, Asy, Asz, Ix, Iy, Iz, E, S, PW1, PW2, MW1, MW2
        Dim datf2(,) As Double          'PACYZ
        Dim resf(,) As Double
        Dim name As String
    End Structure

    Public Structure OneMat
        Dim name As String
        Dim datf() As Double         'E, G, PW1, PW2, MW1, MW2
    End Structure

    ''' <summary>
    ''' Filled only by ConvertKantan, one element per binary record, and read back by PutKantanInfo.
    ''' </summary>
    Private Node() As OneNode
    Private Memb() As OneMemb

    Private MatList() As OneMat

    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Main
    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    Sub Main()

        Dim Cmd As String
        Dim OutPath As String
        Dim Result As Integer

        Result = 0

        ' The whole argument text is taken as a single file path.
        Cmd = Command()

        'the file path was not specified 
        If Cmd = "" Then
            MsgBox("起動情報に誤りがあります", MsgBoxStyle.Critical, "致命的エラー")
        Else
            If File.Exists(Cmd) = False Then
                MsgBox(Cmd & " が見つかりません", MsgBoxStyle.Critical, "致命的エラー")
            Else
                ' A trailing backslash is ensured so the constant file names can be appended
                ' directly.
                OutPath = Path.GetTempPath()
                If Microsoft.VisualBasic.Right(OutPath, 1) <> "\" Then
                    OutPath = OutPath & "\"
                End If
                ' ToLower makes the test case-insensitive, so Model.ORYOKU also takes the binary
                ' route.
                If Path.GetExtension(Cmd).ToLower = ".oryoku" Then
                    Result = ConvertKantan(Cmd, OutPath)
                Else
                    Result = ConvertXml(Cmd, OutPath)
                End If
            End If
        End If

        ' This also runs when the input was missing. The key then gets Result 0 and whatever nNode
        ' and nMemb hold. The key is opened writable under the current user and must already
        ' exist.
        Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey(REG_KEY, True)
        key.SetValue("Result", Result)
        key.SetValue("Node", nNode)
        key.SetValue("Member", nMemb)
        key.Close()

    End Sub
    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' ConvertXml
    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    Public Function ConvertXml(ByVal InputFile As String, ByVal OutputPath As String) As Integer
        Dim UnitForce, UnitLen As Integer
        Dim fs1, fs2 As StreamWriter
        Dim xdoc As New XmlDocument
        Dim xnodelist As XmlNodeList
        Dim xelem As XmlElement
        Dim xroot As XmlElement

        Dim OutData As String

        ' With no resolver, the loader does not fetch external resources such as DTDs or entities
        ' named in the document.
        xdoc.XmlResolver = Nothing
        Try
            xdoc.Load(InputFile)
        Catch ex As FileNotFoundException
            MsgBox("ファイルが見つかりません", MsgBoxStyle.Critical, "致命的エラー")
            ' Leaving here returns the Integer default 0, which Main records as the result.
            Exit Function
        Catch ex As XmlException
            MsgBox(ex.ToString, MsgBoxStyle.Critical, "致命的エラー")
            Exit Function
        End Try

        ' Append is False, so earlier files are replaced; text uses the system default code page.
        fs1 = New StreamWriter(OutputPath & OUT_FILE1, False, System.Text.Encoding.Default)
        fs2 = New StreamWriter(OutputPath & OUT_FILE2, False, System.Text.Encoding.Default)

        '///////////////////////////////////////////////////////////////////////
        ' get the unit of length
        xnodelist = xdoc.GetElementsByTagName("LengthUnit")
        ' A missing element leaves the unit at 0. Val reads the leading number and CInt rounds it,
        ' so "2.6" gives 3.
        If xnodelist.Count > 0 Then
            xelem = xnodelist(0)
            UnitLen = CInt(Val(xelem.InnerText))
        End If

        '///////////////////////////////////////////////////////////////////////
        ' get the unit of Force
        xnodelist = xdoc.GetElementsByTagName("ForceUnit")
        If xnodelist.Count > 0 Then
            xelem = xnodelist(0)
            UnitForce = CInt(Val(xelem.InnerText))
        End If

        '///////////////////////////////////////////////////////////////////////
        ' get the total count of LoadCase
        xnodelist = xdoc.GetElementsByTagName("LoadCaseCount")
        If xnodelist.Count > 0 Then
            xelem = xnodelist(0)
            ' This bounds the load-case loops and ID checks. LoadBuf has rows up to
            ' MAX_LOAD_CASE, and more when more load cases are declared.
            nLoadCaseCount = CInt(Val(xelem.InnerText))
            If nLoadCaseCount > MAX_LOAD_CASE Then
                ReDim LoadBuf(nLoadCaseCount, MAX_LOAD_BUF)
            End If
        End If

        ' Header line of the node file, e.g. length unit 1, force unit 2 and 3 load cases give
        ' "1,2,3".
        OutData = UnitLen & SEPARATER & UnitForce & SEPARATER & nLoadCaseCount
        fs1.WriteLine(OutData)

        xroot = xdoc.DocumentElement
        ' Only direct children of the root are examined, in document order. Each node or member
        ' adds 1 + nLoadCaseCount lines to its file.
        For Each xelem In xroot.SelectNodes("*")
            If xelem.Name = "Node" Then
                PutNodeInfo(xelem, fs1)
                nNode += 1
            ElseIf xelem.Name = "Member" Then
                PutMembInfo(xelem, fs2)
                nMemb += 1
            End If
        Next

        ' Closing flushes the writers. Nothing reaches disk for certain before this.
        fs1.Close()
        fs2.Close()

        Return 1

    End Function
    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' PutNodeInfo
    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub PutNodeInfo(ByVal NodeElem As XmlElement, ByVal OutFile As StreamWriter)

        ' Writes one 18-field row for the node, then one six-value row for each declared load
        ' case.
        Dim xelem As XmlElement
        ' Field layout: 0 number, 1-3 position, 4-9 boundary codes, 10-15 values paired with those
        ' codes, 16 group, 17 status.
        Dim Value(17) As String
        Dim i, j, SubType As Integer
        Dim OutData As String


        ' Initialize Buffer
        For i = 0 To 17
            Value(i) = "0"
        Next i
        ' Every row is cleared, not only the declared ones, so loads left by the previous node or
        ' member never appear here.
        For i = 0 To UBound(LoadBuf, 1)
            For j = 0 To MAX_LOAD_BUF
                LoadBuf(i, j) = 0
            Next
        Next


        ' Status is an attribute of the Node element itself, not a child element.
        If NodeElem.HasAttribute("Status") Then
            Value(17) = NodeElem.GetAttribute("Status")
        End If

        ' Children with other names are ignored; if a name repeats, the last one wins.
        For Each xelem In NodeElem.SelectNodes("*")
            If xelem.Name = "LoadCase" Then
                GetNodeLoad(xelem)
            Else
                SubType = -1

                Select Case xelem.Name
                    Case "Number"
                        SubType = 0
                    Case "PositionX"
                        SubType = 1
                    Case "PositionY"
                        SubType = 2
                    Case "PositionZ"
                        SubType = 3
                    Case "BoundX"
                        SubType = 4
                    Case "BoundY"
                        SubType = 5
                    Case "BoundZ"
                        SubType = 6
                    Case "BoundRX"
                        SubType = 7
                    Case "BoundRY"
                        SubType = 8
                    Case "BoundRZ"
                        SubType = 9
                    Case "Group"
                        SubType = 16
                End Select

                If SubType <> -1 Then
                    Value(SubType) = xelem.InnerText
                    ' A code of exactly "2" copies its Value attribute six slots later. For
                    ' example, <BoundY Value="1.5">2</BoundY> puts "2" in field 5 and "1.5" in
                    ' field 11. The compare uses untrimmed text, so " 2" does not match.
                    If 4 <= SubType And SubType <= 9 And Value(SubType) = "2" Then
                        If xelem.HasAttribute("Value") Then
                            Value(SubType + 6) = xelem.GetAttribute("Value")
                        End If
                    End If

                End If
            End If
        Next

        OutData = ""
        For i = 0 To 17
            ' Blank or all-space fields become "0"; other fields are written trimmed.
            If Trim(Value(i)) = "" Then
                Value(i) = "0"
            End If
            If i > 0 Then
                OutData = OutData & SEPARATER
            End If
            OutData = OutData & Trim(Value(i))
        Next
        OutFile.WriteLine(OutData)


        ' Rows 1 to nLoadCaseCount are written whether or not a LoadCase element named them;
        ' missing cases come out as all zeros.
        For i = 1 To nLoadCaseCount
            OutData = ""
            For j = 0 To 5
                If j > 0 Then
                    OutData = OutData & SEPARATER
                End If
                ' Magnitudes under 0.001 print as a bare 0; others get two decimals, so 1.5 prints
                ' as "1.50".
                If Math.Abs(LoadBuf(i, j)) < 0.001 Then
                    OutData = OutData & "0"
                Else
                    OutData = OutData & Format(LoadBuf(i, j), "########0.00")
                End If
            Next
            OutFile.WriteLine(OutData)
        Next

    End Sub
    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' GetNodeLoad
    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub GetNodeLoad(ByVal NodeLoadElem As XmlElement)

        ' Copies the FX to FRZ children of one LoadCase element into the LoadBuf row named by its
        ' ID.
        Dim xelem As XmlElement
        Dim id, SubType As Integer

        id = 0
        If NodeLoadElem.HasAttribute("ID") Then
            id = CInt(Val(NodeLoadElem.GetAttribute("ID")))
        End If

        ' A missing or non-numeric ID becomes 0 and is dropped, as is any ID above nLoadCaseCount.
        ' This keeps the row index inside LoadBuf, whose rows reach at least nLoadCaseCount.
        If id < 1 Or id > nLoadCaseCount Then
            Exit Sub
        End If

        For Each xelem In NodeLoadElem.SelectNodes("*")
            SubType = -1
            Select Case xelem.Name
                Case "FX"
                    SubType = 0
                Case "FY"
                    SubType = 1
                Case "FZ"
                    SubType = 2
                Case "FRX"
                    SubType = 3
                Case "FRY"
                    SubType = 4
                Case "FRZ"
                    SubType = 5
            End Select
            If SubType <> -1 Then
                ' Val gives 0 for non-numeric text; a repeated component overwrites the earlier
                ' value.
                LoadBuf(id, SubType) = CSng(Val(xelem.InnerText))
            End If
        Next
    End Sub
    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' PutMembInfo
    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub PutMembInfo(ByVal MembElem As XmlElement, ByVal OutFile As StreamWriter)

        Dim xelem As XmlElement
        ' Field layout: 0 status, 1-4 node numbers, 5 CodeAngle, 6-11 end conditions, 12-17 values
        ' paired with those conditions, 18-21 the Rigid fields, 22-29 A through nu.
        Dim Value(29) As String
        Dim i, j, SubType As Integer
        Dim OutData As String


        ' Initialize Buffer
        For i = 0 To 29
            Value(i) = "0"
        Next i
        ' Cleared for the same reason as in PutNodeInfo: no loads carry over from the previous
        ' element.
        For i = 0 To UBound(LoadBuf, 1)
            For j = 0 To MAX_LOAD_BUF
                LoadBuf(i, j) = 0
            Next
        Next


        If MembElem.HasAttribute("Status") Then
            Value(0) = MembElem.GetAttribute("Status")
        End If

        For Each xelem In MembElem.SelectNodes("*")
            If xelem.Name = "LoadCase" Then
                GetMembLoad(xelem)
            Else
                SubType = -1

                Select Case xelem.Name
                    Case "iNode"
                        SubType = 1
                    Case "jNode"
                        SubType = 2
                    Case "kNode"
                        SubType = 3

                    Case "lNode"
                        SubType = 4
                    Case "CodeAngle"
                        SubType = 5
                    Case "iCondition_x"
                        SubType = 6
                    Case "jCondition_x"
                        SubType = 7
                    Case "iCondition_y"
                        SubType = 8
                    Case "jCondition_y"
                        SubType = 9
                    Case "iCondition_z"
                        SubType = 10
                    Case "jCondition_z"
                        SubType = 11
                    Case "iRigid_y"
                        SubType = 18
                    Case "jRigid_y"
                        SubType = 19
                    Case "iRigid_z"
                        SubType = 20
                    Case "jRigid_z"
                        SubType = 21
                    Case "A"
                        SubType = 22
                    Case "Asy"
                        SubType = 23
                    Case "Asz"
                        SubType = 24
                    Case "Ix"
                        SubType = 25
                    Case "Iy"
                        SubType = 26
                    Case "Iz"
                        SubType = 27
                    Case "E"
                        SubType = 28
                    Case "nu"
                        SubType = 29
                End Select

                If SubType <> -1 Then
                    Value(SubType) = xelem.InnerText
                    ' A condition of exactly "2" moves its Value attribute six slots on; e.g.
                    ' jCondition_x in field 7 sends its value to field 13.
                    If 6 <= SubType And SubType <= 11 And Value(SubType) = "2" Then
                        If xelem.HasAttribute("Value") Then
                            Value(SubType + 6) = xelem.GetAttribute("Value")
                        End If
                    End If

                End If
            End If
        Next

        OutData = ""
        For i = 0 To 29
            If Trim(Value(i)) = "" Then
                Value(i) = "0"
            End If
            If i > 0 Then
                OutData = OutData & SEPARATER
            End If
            OutData = OutData & Trim(Value(i))
        Next
        OutFile.WriteLine(OutData)


        ' Member load rows carry all ten columns 0 to MAX_LOAD_BUF, in the order iCy through jQz
        ' set by GetMembLoad.
        For i = 1 To nLoadCaseCount
            OutData = ""
            For j = 0 To MAX_LOAD_BUF
                If j > 0 Then
                    OutData = OutData & SEPARATER
                End If
                If Math.Abs(LoadBuf(i, j)) < 0.001 Then
                    OutData = OutData & "0"
                Else
                    OutData = OutData & Format(LoadBuf(i, j), "########0.00")
                End If
            Next
            OutFile.WriteLine(OutData)
        Next

    End Sub
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' GetMembLoad
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub GetMembLoad(ByVal MembLoadElem As XmlElement)

        ' Same ID rule as GetNodeLoad, but fills ten components instead of six.
        Dim xelem As XmlElement
        Dim id, SubType As Integer

        id = 0
        If MembLoadElem.HasAttribute("ID") Then
            id = CInt(Val(MembLoadElem.GetAttribute("ID")))
        End If

        If id < 1 Or id > nLoadCaseCount Then
            Exit Sub
        End If

        For Each xelem In MembLoadElem.SelectNodes("*")
            SubType = -1
            Select Case xelem.Name
                Case "iCy"
                    SubType = 0
                Case "jCy"
                    SubType = 1
                Case "M0y"
                    SubType = 2
                Case "iQy"
                    SubType = 3
                Case "jQy"
                    SubType = 4
                Case "iCz"
                    SubType = 5
                Case "jCz"
                    SubType = 6
                Case "M0z"
                    SubType = 7
                Case "iQz"
                    SubType = 8
                Case "jQz"
                    SubType = 9
            End Select
            If SubType <> -1 Then
                LoadBuf(id, SubType) = CSng(Val(xelem.InnerText))
            End If
        Next
    End Sub


    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' ConvertKantan
    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    Public Function ConvertKantan(ByVal InputFile As String, ByVal OutputPath As String) As Integer
        ' Reads the binary file in this order: a header, nNode+1 node records, nMemb+1 member
        ' records, MatCount+1 material records and a trailer. It returns 1 after writing, or 0 on
        ' a bad header or any read failure.
        Dim Ver, Dum, i, MatCount As Integer
        Dim UserName() As String
        Dim KantanUnit() As Double
        Dim CodeOfPrice(,) As Integer
        Dim KantanDecimal As Double
        Dim FileNumberMANUAL As Integer
        Dim SumLoad, LoadSet As Integer
        Dim fs As System.IO.StreamWriter


        ' These arrays are sized before reading, so FileGet reads that many elements into each;
        ' UserName takes four strings, of which three are written later.
        ReDim UserName(3)
        ReDim KantanUnit(3)
        ReDim CodeOfPrice(2, 2)

        Try
            ' File number 1 is fixed; every exit path below closes it.
            FileOpen(1, InputFile, OpenMode.Binary, OpenAccess.Read)

            FileGet(1, Ver)

            ' The first Integer must equal 9014. Any other value ends the conversion with 0 before
            ' an output file is created.
            If Ver <> 9014 Then
                ' close input file 
                FileClose(1)

                ConvertKantan = 0
                Exit Function
            End If

            ' Two header Integers are read only to move past them.
            FileGet(1, Dum)
            FileGet(1, Dum)

            'Input parameters (U,N,M,MB)
            FileGet(1, nNode)        'Node Num
            FileGet(1, nMemb)        'Member Num
            FileGet(1, MatCount)     'Mat Num
            FileGet(1, Dum)          'Section Num

            'Input node data 'read     'Node
            For i = 0 To nNode
                ' Testing EOF before each record turns a truncated file into an exception, which
                ' the Catch below turns into result 0.
                If EOF(1) Then
                    Throw New EndOfStreamException()
                End If
                ' ReDim Preserve grows the array one record at a time and keeps earlier records;
                ' the inner arrays are then sized so FileGet reads a fixed-length record.
                ReDim Preserve Node(i)
                ReDim Node(i).dati1(5)      ' BC(1,1:12)
                ReDim Node(i).dati2(9)      ' C(1,:)
                ReDim Node(i).datf1(9)      ' C(2,1:10)
                ReDim Node(i).datf2(2, 7)   ' C(3,1:9)
                ReDim Node(i).resf(2, 9)
                FileGet(1, Node(i))
            Next

            'Input member data         'Member
            For i = 0 To nMemb
                If EOF(1) Then
                    Throw New EndOfStreamException()
                End If
                ReDim Preserve Memb(i)
                ReDim Memb(i).dati1(9)      ' BC(1,1:24)
                ReDim Memb(i).dati2(5)      ' ELIST(1,:)
                ReDim Memb(i).dati3(2, 5)   ' PACXN(1,1:3, :)

                ReDim Memb(i).datf1(11)     ' MBCHR(1,:)
                ReDim Memb(i).datf2(2, 13)  ' PACYZ(1,1:3, 1:14)
                ReDim Memb(i).resf(2, 13)

                FileGet(1, Memb(i))
            Next


            'Input Material
            For i = 0 To MatCount
                If EOF(1) Then
                    Throw New EndOfStreamException()
                End If
                ReDim Preserve MatList(i)
                ReDim MatList(i).datf(7)
                FileGet(1, MatList(i))
            Next

            ' The trailer is read field by field in file order; each FileGet moves the file
            ' position on.
            FileGet(1, UserName)       'User
            FileGet(1, KantanUnit)     'Stream
            FileGet(1, Dum)            'Flr
            FileGet(1, Dum)            'L
            FileGet(1, KantanDecimal)  'Decimal
            FileGet(1, CodeOfPrice)    'Amin
            FileGet(1, Dum)            'LSLRD
            FileGet(1, Dum)            'Dc
            FileGet(1, FileNumberMANUAL)  'File Num MANUAL

        Catch ex As Exception
            ' close input file 
            FileClose(1)
            ' Any failure, including EndOfStreamException, returns 0. nNode and nMemb may already
            ' hold header values, and Main stores them.
            ConvertKantan = 0
            Exit Function
        End Try


        ' close input file 
        FileClose(1)

        fs = New StreamWriter(OutputPath & OUT_FILE1, False, System.Text.Encoding.Default)

        ' With FileNumberMANUAL 1, SumLoad is 2 load rows per node and member and LoadSet is 1;
        ' with 0, SumLoad is 3. The per-record load arrays have rows 0 to 2 only.
        SumLoad = 3 - FileNumberMANUAL
        LoadSet = FileNumberMANUAL
        PutKantanInfo(MatCount, SumLoad, LoadSet, UserName, fs)
        fs.Close()

        Return 1

    End Function
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' PutKantanInfo
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub PutKantanInfo(ByVal nMatList As Integer, ByVal SumLoad As Integer, ByVal LoadSet As Integer, ByVal UserName() As String, ByVal OutFile As StreamWriter)

        ' Output order: load settings, three user lines, counts, node blocks, material names, then
        ' member blocks.
        Dim i, j, k, MatNum As Integer
        Dim Line, OutData As String


        OutFile.WriteLine(SumLoad & SEPARATER & LoadSet)

        For i = 0 To 2
            OutFile.WriteLine(UserName(i))
        Next


        ' Record counts, one more than the stored highest indexes; e.g. nNode 9 writes 10.
        OutFile.WriteLine((nNode + 1) & SEPARATER & (nMemb + 1))


        'Node
        For i = 0 To nNode
            ' First node line: two integers from dati1, then two values from datf1.
            Line = Node(i).dati1(0) & SEPARATER & Node(i).dati1(1)

            ' The "######0.0" format keeps one decimal, so 12.34 prints as "12.3".
            OutData = Line + SEPARATER + Node(i).datf1(0).ToString("######0.0") + _
                                 SEPARATER + Node(i).datf1(1).ToString("######0.0")
            OutFile.WriteLine(OutData)

            ' One line per load row j, with the three values datf2(j,0) to datf2(j,2).
            For j = 0 To SumLoad - 1
                OutData = Node(i).datf2(j, 0).ToString("######0.0")

                For k = 1 To 2
                    OutData = OutData + SEPARATER + Node(i).datf2(j, k).ToString("######0.0")
                Next k

                OutFile.WriteLine(OutData)

            Next j
        Next i


        'Material
        OutFile.WriteLine((nMatList + 1))

        ' Material names follow their count line, one per line, in record order.
        For i = 0 To nMatList
            OutFile.WriteLine(MatList(i).name)
        Next

        'Member
        For i = 0 To nMemb
            ' First member line: dati2(1), dati2(2), dati1(2), dati1(3), five section values and
            ' the material number.
            Line = Memb(i).dati2(1) & SEPARATER & Memb(i).dati2(2)

            OutData = Line + SEPARATER + _
                      Memb(i).dati1(2).ToString + SEPARATER + _
                      Memb(i).dati1(3).ToString

            ' The fifth value is scaled by 1000 and printed with no decimals, so 0.0012 prints as
            ' "1".
            OutData = OutData + SEPARATER + Memb(i).datf1(0).ToString("########0") + _
                                SEPARATER + Memb(i).datf1(1).ToString("##0.00") + _
                                SEPARATER + Memb(i).datf1(2).ToString("########0.0") + _
                                SEPARATER + Memb(i).datf1(3).ToString("########0.0") + _
                                SEPARATER + (1000 * Memb(i).datf1(4)).ToString("############0")

            ' The material number is 1-based: the first MatList entry whose name equals the member
            ' name. A match at MatList(2) gives 3; a blank or unmatched name gives 0.
            MatNum = 0
            If Memb(i).name <> "" Then
                For j = 0 To nMatList
                    If Memb(i).name = MatList(j).name Then
                        MatNum = j + 1
                        Exit For
                    End If
                Next
            End If
            OutData = OutData & SEPARATER & MatNum


            OutFile.WriteLine(OutData)

            For j = 0 To SumLoad - 1
                ' Each load line has 11 fields: dati3(j,1), datf2(j,0), dati3(j,0), datf2(j,1),
                ' then datf2(j,2) to datf2(j,8).
                OutData = Memb(i).dati3(j, 1).ToString + SEPARATER + _
                ( _
                Memb(i).datf2(j, 0).ToString("#####0.0") + _
                SEPARATER + Memb(i).dati3(j, 0).ToString + _
                SEPARATER + Memb(i).datf2(j, 1).ToString("#####0.0") _
                )

                For k = 2 To 8
                    OutData = OutData + SEPARATER + Memb(i).datf2(j, k).ToString("######0.0")
                Next k
                OutFile.WriteLine(OutData)
            Next j
        Next i
    End Sub


End Module
