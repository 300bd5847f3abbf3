' Starts a Windows Forms program and holds its shared state and helpers. Main makes sure the temp
' folders exist. RestoreDatabaseFile then rewrites SJK.db byte by byte into SJK.mdb under
' UpTempDirectory, which is the file that constr and mycon name, so it must finish before any
' query such as LoadZcmbValue runs; only then are the splash form and ForQcmd started.
' LoadZcmbValue fills the shared dataset1 and leaves its adapter, table and row in module fields.
' The rest are helpers: a machine code from the disk signature, byte and character shifting by a
' key, 1-based string searches built on Mid and InStr, color lookups and control placement.
Imports System.Management
Imports System.IO
Imports System.Data.OleDb
Module AppGlobals
    ''' <summary>
    ''' LoadZcmbValue overwrites sqlstr, adapter1, mytable and myrow on every call, so anything
    ''' holding these shared values sees them replaced.
    ''' </summary>
    Public sqlstr As String
    Public adapter1 As OleDbDataAdapter
    Public mytable As DataTable
    Public myrow As DataRow
    Public rownumber As Integer
    Public start As Integer
    Public cPath As String
    Public DynamicTreeview() As String
    Public DynamicTreeview2() As String

    Public Const NHEIGHT As Integer = 160
    Public Const nWidth0 As Integer = 392
    Public Const nHeight0 As Integer = 380
    ''' <summary>
    ''' Both folder prefixes end in a slash because ExtractFile joins cDic and cName by plain
    ''' concatenation. For example, DICP &amp; "a.jpg" gives "Picture/a.jpg", relative to the
    ''' current directory.
    ''' </summary>
    Public Const DICP As String = "Picture/"
    Public Const DICM As String = "Music/"
    ''' <summary>
    ''' TempDirectory receives ExtractFile output and UpTempDirectory receives SJK.mdb; the trailing
    ''' slash lets file names be appended directly.
    ''' </summary>
    Public Const TempDirectory As String = "C:/Program Files/Common Files/Windows Temp/"
    Public Const UpTempDirectory As String = "C:/Program Files/Common Files/Windows Uptemp/"
    Public Const CommonFilesDirectory As String = "c:/Program Files/Common Files"
    Public Const RetryLimit As Short = 20
    Public Const InitialAttempt As Short = 1
    ''' <summary>
    ''' RestoreDatabaseFile adds this value to every byte of SJK.db.
    ''' </summary>
    Public Const ShiftKey As Short = 60
    Public Const ShiftKeyAlt As Short = 80
    Public Const MaxRetries As Short = 100
    Public Const SuccessCode As Integer = 0
    Public Const StatusCode1 As Integer = 1
    Public Const StatusCode2 As Integer = 2

    ' 定义连接字符串
    Public constr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD;Data Source = C:/Program Files/Common Files/Windows Uptemp/SJK.mdb"
    ''' <summary>
    ''' The connection is only constructed here, not opened; OleDbDataAdapter.Fill opens and closes
    ''' it itself. The file named by Data Source only exists once Main has run RestoreDatabaseFile.
    ''' </summary>
    Public mycon As New System.Data.OleDb.OleDbConnection(constr)
    Public RegistrationState As Integer = 100
    Public dataset1 As New DataSet 'dataset类在非连接数据库时起存储数据的作用


    ''' <summary>
    ''' Windows Forms needs the single-threaded apartment on the UI thread.
    ''' </summary>
    <STAThread()> _
    Public Sub Main()
        ' Directory.CreateDirectory builds missing parent folders, so the Else branch also creates
        ' the common files folder; UpTempDirectory is only created together with TempDirectory.
        If Directory.Exists(CommonFilesDirectory) Then
            If Directory.Exists(TempDirectory) = False Then
                Directory.CreateDirectory(TempDirectory)
                Directory.CreateDirectory(UpTempDirectory)
            End If
        Else
            Directory.CreateDirectory(TempDirectory)
            Directory.CreateDirectory(UpTempDirectory)
        End If
        ' Runs before any form opens; it ends the process if SJK.db is missing from the current
        ' directory.
        RestoreDatabaseFile()
        Dim splash As New SplashForm
        splash.Show()
        ' DoEvents lets the modeless splash paint before Application.Run blocks in the main form's
        ' message loop.
        Application.DoEvents()
        Application.Run(New ForQcmd)
    End Sub
    ''' <summary>
    ''' Builds "signature-sum", where sum adds the digits at odd positions, read as one number, to
    ''' the digits at even positions, read as another. For signature 12345 the odd digits give 135
    ''' and the even ones 24, so the result is "12345-159".
    ''' </summary>
    Function GetMachineCode() As String
        Dim s0, s1 As String
        Dim t0, t1 As String
        Dim i, nSum As Integer
        Dim signature As UInt32
        Try


            Dim oquery As New Management.ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive")
            Dim Hdid As Management.ManagementObject

            ' Each drive overwrites signature, so with several disks the last one enumerated wins;
            ' with none it stays 0.
            For Each Hdid In oquery.Get
                signature = CType(Hdid.Item("signature"), UInt32)
            Next
            s1 = signature.ToString()

        Catch
        End Try

        ' If the query threw, s1 was never assigned and Len gives 0, so neither loop runs.
        For i = 1 To TextLength(s1) Step 2
            t1 = t1 & SafeSubstring(s1, i, 1)
        Next
        For i = 2 To TextLength(s1) Step 2
            t0 = t0 & SafeSubstring(s1, i, 1)
        Next
        nSum = ToNumber(t1) + ToNumber(t0)
        s0 = s1 & "-" & CStr(nSum)
        Return s0
    End Function
    ''' <summary>
    ''' Returns the second column of the first row of table zcmb as an Integer. If the query, an
    ''' empty table or the conversion throws, the error text is shown in a message box and the
    ''' function ends without a Return, giving 0.
    ''' </summary>
    Function LoadZcmbValue() As Integer
        sqlstr = "select * from zcmb"
        Dim tablename As String = "zcmb"

        Try
            adapter1 = New OleDbDataAdapter(sqlstr, mycon)
            '适配器建立表模式，用适配器填充dataset的tablename标识的表    
            adapter1.Fill(dataset1, tablename)

            ' Tables(0) is the first table ever added to the shared dataset1, which is zcmb only
            ' if nothing else was filled into it earlier. Repeated calls add rows to the existing
            ' table, so Rows(0) stays the first row loaded.
            mytable = dataset1.Tables(0)
            myrow = mytable.Rows(0)

            Return CInt(myrow.Item(1).ToString)
        Catch
            MsgBox(Err.Description)
        End Try

    End Function

    ''' <summary>
    ''' Writes a copy of SJK.db to UpTempDirectory as SJK.mdb with every byte shifted by ShiftKey,
    ''' replacing any earlier copy.
    ''' </summary>
    Function RestoreDatabaseFile()
        ' End stops the whole process at once, so the program cannot start without SJK.db in the
        ' current directory.
        If Not File.Exists("SJK.db") Then
            End
        End If

        Dim TargetFile As String = "SJK.db"
        Dim toFile As String = UpTempDirectory & "SJK.mdb"
        ' The old copy must go because FileMode.CreateNew throws when the file already exists.
        If File.Exists(toFile) Then
            File.Delete(toFile)
        End If
        Dim TargetFileStream As New FileStream(TargetFile, FileMode.Open, FileAccess.Read)

        Dim TargetFileReader As New BinaryReader(TargetFileStream)
        Dim TargetFileInfo As New FileInfo(TargetFile)
        ' A VB array declared with bound Length has Length + 1 elements; only the first Length
        ' bytes are read and written.
        Dim writebuffer(TargetFileInfo.Length) As Byte
        TargetFileReader.Read(writebuffer, 0, TargetFileInfo.Length)
        TargetFileReader.Close()
        TargetFileStream.Close()
        Dim toFileStream As New FileStream(toFile, FileMode.CreateNew)
        Dim toFileWriter As New BinaryWriter(toFileStream)


        ' Each byte gets ShiftKey (60) added modulo 256. For example, 200 becomes
        ' 260 - 256 = 4, and 100 becomes 160.
        For i As Integer = 0 To TargetFileInfo.Length - 1
            Dim nbuffer As Byte = writebuffer(i)
            Dim n As Integer = nbuffer
            ' Adding past 255 would overflow a Byte, so the wrapped value is computed as ShiftKey
            ' - 256 + nbuffer instead.
            If n + ShiftKey <= 255 Then
                nbuffer = ShiftKey + nbuffer
            Else
                nbuffer = ShiftKey - 256 + nbuffer
            End If
            toFileWriter.Write(nbuffer)
        Next

        toFileWriter.Close()
        toFileStream.Close()
    End Function
    ''' <summary>
    ''' Adds nKey to each character code and rebuilds the string with Chr; for an empty c1 the loop
    ''' does not run and the unassigned s is returned.
    ''' </summary>
    Public Function EncodeText(ByVal c1 As String, ByVal nKey As Int16) As String
        Dim n As Integer = TextLength(c1)
        Dim i As Integer
        Dim s As String
        For i = 1 To n
            ' This shifts character codes with no wraparound, unlike the file encoding.
            ' DecodeText with the same key reverses it. With key 60, "A" (65) becomes code 125.
            s = s & Chr(CharCode(MidSubstring(c1, i, 1)) + nKey)
        Next
        Return s
    End Function
    ''' <summary>
    ''' Subtracts nKey from each character code, so "}" (125) with key 60 gives back "A".
    ''' </summary>
    Public Function DecodeText(ByVal c1 As String, ByVal nKey As Int16) As String
        Dim n As Integer = TextLength(c1)
        Dim i As Integer
        Dim s As String
        For i = 1 To n
            s = s & CharFromCode(CharCode(MidSubstring(c1, i, 1)) - nKey)
        Next
        Return s
    End Function
    ''' <summary>
    ''' Returns field n1 of a comma list, where field 3 is everything after the second comma. For
    ''' "a,b,c,d", 1 gives "a", 2 gives "b" and 3 gives "c,d"; any other n1 returns Nothing.
    ''' </summary>
    Public Function GetStr(ByVal c1 As String, ByVal n1 As Integer) As String
        Dim n2, n3 As Integer
        n2 = IndexStr(c1, ",", 1)
        n3 = IndexStr(c1, ",", 2)
        Select Case n1
            Case 1
                Return MidSubstring(c1, 1, n2 - 1)
            Case 2
                ' With only one comma n3 is 0, so field 2 is the rest of the string, e.g. "b" from
                ' "a,b".
                GetStr = Mid(c1, n2 + 1)
                If n3 > 0 Then GetStr = MidSubstring(c1, n2 + 1, n3 - n2 - 1)
            Case 3
                Return Mid(c1, n3 + 1)
        End Select
    End Function
    ''' <summary>
    ''' Scans back from the end of the right-trimmed length and returns the 1-based position of the
    ''' last character equal to c2, or 0 if there is none. Since single characters are compared, a
    ''' longer c2 never matches; for "a,b," the comma is found at 4.
    ''' </summary>
    Public Function FindLastIndex(ByVal c1 As String, ByVal c2 As String) As Integer
        '比较字符串，返回字符串位置，从右到左
        Dim i As Integer
        For i = TextLength(RTrim(c1)) To 1 Step -1
            If MidSubstring(c1, i, 1) = c2 Then Return i
        Next
    End Function

    ''' <summary>
    ''' The search resumes one character after each hit, so overlapping matches count:
    ''' IndexStr("aaa", "aa", 2) is 2. Fewer than c3 matches, or c3 below 1, returns 0.
    ''' </summary>
    Public Function IndexStr(ByVal c1 As String, ByVal c2 As String, ByVal c3 As Integer) As Integer
        '比较字符串，返回第c3次出现的位置，下标从1开始
        Dim n, n1, n2 As Integer
        n1 = 1
        Do
            n = InStr(n1, c1, c2)
            If n > 0 Then
                n2 = n2 + 1
                If n2 = c3 Then Return n
                n1 = n + 1
            End If
        Loop Until n <= 0
    End Function
    ''' <summary>
    ''' Counts overlapping matches the same way as IndexStr, so CountStr("aaa", "aa") is 2, and no
    ''' match gives 0.
    ''' </summary>
    Public Function CountStr(ByVal c1 As String, ByVal c2 As String) As Integer
        '统计在字符串中出现的次数
        Dim n, n1 As Integer
        n1 = 1
        Do
            n = InStr(n1, c1, c2)
            If n > 0 Then CountStr += 1
            n1 = n + 1
        Loop Until n <= 0
    End Function
    ''' <summary>
    ''' Copies cDic &amp; cName into TempDirectory under the same name, adding nKey to each byte
    ''' with the same wrap as RestoreDatabaseFile. The String result is never assigned, so callers
    ''' get Nothing. An empty source produces no output file, and any exception is swallowed.
    ''' </summary>
    Public Function ExtractFile(ByVal cName As String, ByVal cDic As String, ByVal nKey As Int16) As String
        '将cDic目录下的cName文件加密后转存到临时目录下
        Dim cDicName As String = cDic & cName     '原文件带目录全名
        Dim cTemName As String = TempDirectory & cName   '加密后所存目录及文件全名

        If File.Exists(cTemName) Then File.Delete(cTemName)

        Try
            Dim TargetFileStream As New FileStream(cDicName, FileMode.Open, FileAccess.Read)

            Dim TargetFileReader As New BinaryReader(TargetFileStream)
            Dim TargetFileInfo As New FileInfo(cDicName)
            If TargetFileInfo.Length = 0 Then
                TargetFileReader.Close()
                Exit Function
            End If
            Dim writebuffer(TargetFileInfo.Length) As Byte
            TargetFileReader.Read(writebuffer, 0, TargetFileInfo.Length)
            TargetFileReader.Close()
            TargetFileStream.Close()
            Dim toFileStream As New FileStream(cTemName, FileMode.CreateNew)
            Dim toFileWriter As New BinaryWriter(toFileStream)
            Dim nbuffer As Byte
            Dim n As Integer
            For i As Integer = 0 To TargetFileInfo.Length - 1
                nbuffer = writebuffer(i)
                n = nbuffer
                ' With nKey 80, byte 200 gives 280, above 255, so it is written as 80 - 256 + 200
                ' = 24.
                If n + nKey <= 255 Then
                    nbuffer = nKey + nbuffer
                Else
                    nbuffer = nKey - 256 + nbuffer
                End If
                toFileWriter.Write(nbuffer)
            Next
            toFileWriter.Close()
            toFileStream.Close()
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Breaks the text after each full-width semicolon, keeping the semicolon at the end of its
    ''' line, for one to six semicolons. "a；b；c" becomes "a；", "b；" and "c" on separate lines.
    ''' </summary>
    Public Function FormatSemicolonLines(ByVal cYy As String) As String
        '将字符串中的“；”分行显示
        Dim cDy, ch, s, sYs, s2, s3, s4, s5 As String
        ch = vbCr & vbLf
        Dim n As Integer
        ' The count picks the case; zero or more than six semicolons leave the text unsplit.
        n = CountStr(cYy, "；")
        FormatSemicolonLines = cYy
        Select Case n
            Case 1
                sYs = Strings.Left(cYy, IndexStr(cYy, "；", 1))
                cDy = Strings.Mid(cYy, IndexStr(cYy, "；", 1) + 1)
                FormatSemicolonLines = sYs & ch & cDy
            Case 2
                sYs = Strings.Left(cYy, IndexStr(cYy, "；", 1))
                ' The length p2 - p1 runs from just after the first semicolon up to and including
                ' the second one.
                s = MidSubstring(cYy, IndexStr(cYy, "；", 1) + 1, IndexStr(cYy, "；", 2) - IndexStr(cYy, "；", 1))
                cDy = Strings.Mid(cYy, IndexStr(cYy, "；", 2) + 1)
                FormatSemicolonLines = sYs & ch & s & ch & cDy
            Case 3
                ' LeftSubstring is the same Left call used in the cases above.
                sYs = LeftSubstring(cYy, IndexStr(cYy, "；", 1))
                s = MidSubstring(cYy, IndexStr(cYy, "；", 1) + 1, IndexStr(cYy, "；", 2) - IndexStr(cYy, "；", 1))
                s2 = MidSubstring(cYy, IndexStr(cYy, "；", 2) + 1, IndexStr(cYy, "；", 3) - IndexStr(cYy, "；", 2))
                cDy = Strings.Mid(cYy, IndexStr(cYy, "；", 3) + 1)
                FormatSemicolonLines = sYs & ch & s & ch & s2 & ch & cDy
            Case 4
                sYs = LeftSubstring(cYy, IndexStr(cYy, "；", 1))
                s = MidSubstring(cYy, IndexStr(cYy, "；", 1) + 1, IndexStr(cYy, "；", 2) - IndexStr(cYy, "；", 1))
                s2 = MidSubstring(cYy, IndexStr(cYy, "；", 2) + 1, IndexStr(cYy, "；", 3) - IndexStr(cYy, "；", 2))
                s3 = MidSubstring(cYy, IndexStr(cYy, "；", 3) + 1, IndexStr(cYy, "；", 4) - IndexStr(cYy, "；", 3))
                cDy = Strings.Mid(cYy, IndexStr(cYy, "；", 4) + 1)
                FormatSemicolonLines = sYs & ch & s & ch & s2 & ch & s3 & ch & cDy
            Case 5
                sYs = LeftSubstring(cYy, IndexStr(cYy, "；", 1))
                s = MidSubstring(cYy, IndexStr(cYy, "；", 1) + 1, IndexStr(cYy, "；", 2) - IndexStr(cYy, "；", 1))
                s2 = MidSubstring(cYy, IndexStr(cYy, "；", 2) + 1, IndexStr(cYy, "；", 3) - IndexStr(cYy, "；", 2))
                s3 = MidSubstring(cYy, IndexStr(cYy, "；", 3) + 1, IndexStr(cYy, "；", 4) - IndexStr(cYy, "；", 3))
                s4 = MidSubstring(cYy, IndexStr(cYy, "；", 4) + 1, IndexStr(cYy, "；", 5) - IndexStr(cYy, "；", 4))
                cDy = Strings.Mid(cYy, IndexStr(cYy, "；", 5) + 1)
                FormatSemicolonLines = sYs & ch & s & ch & s2 & ch & s3 & ch & s4 & ch & cDy
            Case 6
                sYs = LeftSubstring(cYy, IndexStr(cYy, "；", 1))
                s = MidSubstring(cYy, IndexStr(cYy, "；", 1) + 1, IndexStr(cYy, "；", 2) - IndexStr(cYy, "；", 1))
                s2 = MidSubstring(cYy, IndexStr(cYy, "；", 2) + 1, IndexStr(cYy, "；", 3) - IndexStr(cYy, "；", 2))
                s3 = MidSubstring(cYy, IndexStr(cYy, "；", 3) + 1, IndexStr(cYy, "；", 4) - IndexStr(cYy, "；", 3))
                s4 = MidSubstring(cYy, IndexStr(cYy, "；", 4) + 1, IndexStr(cYy, "；", 5) - IndexStr(cYy, "；", 4))
                s5 = MidSubstring(cYy, IndexStr(cYy, "；", 5) + 1, IndexStr(cYy, "；", 6) - IndexStr(cYy, "；", 5))
                cDy = Strings.Mid(cYy, IndexStr(cYy, "；", 6) + 1)
                FormatSemicolonLines = sYs & ch & s & ch & s2 & ch & s3 & ch & s4 & ch & s5 & ch & cDy
        End Select
        ' Two CR LF pairs are put in front of every result, including unsplit text.
        Return ch & ch & FormatSemicolonLines
    End Function
    ''' <summary>
    ''' Maps the letters "A" to "R" to colors; any other value gives Black.
    ''' </summary>
    Public Function GetPrimaryColor(ByVal c1 As String) As System.Drawing.Color
        Select Case c1
            Case "A"
                Return System.Drawing.Color.Black
            Case "B"
                Return System.Drawing.Color.White
            Case "C"
                Return System.Drawing.Color.OrangeRed
            Case "D"
                Return System.Drawing.Color.Coral
            Case "E"
                Return System.Drawing.Color.BurlyWood
            Case "F"
                Return System.Drawing.Color.Orange
            Case "G"
                Return System.Drawing.Color.Yellow
            Case "H"
                Return System.Drawing.Color.Green
            Case "I"
                Return System.Drawing.Color.ForestGreen
            Case "J"
                Return System.Drawing.Color.SeaGreen
            Case "K"
                Return System.Drawing.Color.MediumSeaGreen
            Case "L"
                Return System.Drawing.Color.Olive
            Case "M"
                Return System.Drawing.Color.LightSeaGreen
            Case "N"
                Return System.Drawing.Color.Teal
            Case "O"
                Return System.Drawing.Color.SlateBlue
            Case "P"
                Return System.Drawing.Color.SteelBlue
            Case "Q"
                Return System.Drawing.Color.MediumBlue
            Case "R"
                Return System.Drawing.Color.DarkBlue
            Case Else
                Return System.Drawing.Color.Black
        End Select
    End Function
    ''' <summary>
    ''' Pairs each letter of GetPrimaryColor with a second color: "C" gives OrangeRed there and
    ''' SlateBlue here, and "A" and "B" swap black and white. Any other value gives Black.
    ''' </summary>
    Public Function GetSecondaryColor(ByVal c1 As String) As System.Drawing.Color
        Select Case c1
            Case "A"
                Return System.Drawing.Color.White
            Case "B"
                Return System.Drawing.Color.Black
            Case "C"
                Return System.Drawing.Color.SlateBlue
            Case "D"
                Return System.Drawing.Color.MediumBlue
            Case "E"
                Return System.Drawing.Color.DarkBlue
            Case "F"
                Return System.Drawing.Color.Black
            Case "G"
                Return System.Drawing.Color.Black
            Case "H"
                Return System.Drawing.Color.Black
            Case "I"
                Return System.Drawing.Color.DarkBlue
            Case "J"
                Return System.Drawing.Color.Black
            Case "K"
                Return System.Drawing.Color.MediumBlue
            Case "L"
                Return System.Drawing.Color.Black
            Case "M"
                Return System.Drawing.Color.Black
            Case "N"
                Return System.Drawing.Color.OrangeRed
            Case "O"
                Return System.Drawing.Color.Black
            Case "P"
                Return System.Drawing.Color.Black
            Case "Q"
                Return System.Drawing.Color.Orange
            Case "R"
                Return System.Drawing.Color.White
            Case Else
                Return System.Drawing.Color.Black
        End Select
    End Function
    ''' <summary>
    ''' Positions a control of size nw1 x nh1 in an nw0 x nh0 area. Top cells sit at y = nh00,
    ''' middle cells are centred in the band from nh00 to nh0, and bottom cells sit on nh0 and
    ''' ignore nh00; Case Else centres like 5. For nh0 380, nh00 160 and nh1 60, the middle y is 160
    ''' + 80 = 240.
    ''' </summary>
    Public Function ComputeAnchorPoint(ByVal nwz As Int16, ByVal nw0 As Int16, ByVal nh0 As Int16, ByVal nh00 As Int16, ByVal nw1 As Int16, ByVal nh1 As Int16) As System.Drawing.Point
        '计算控件左上点坐标, nw0,nh0表要排布控件所在的容器的宽度和高度,nw1,nh1控件宽高,nwz控件位置
        '1:左上 2:上中 3:右上, 4:左中 5:中间 6右中 7左下 8下中 9右下
        Select Case nwz
            Case 1
                Return New System.Drawing.Point(0, nh00)
            Case 2
                ' The / gives a Double that is rounded to even when converted for Point, so (392 -
                ' 101) / 2 = 145.5 becomes 146.
                Return New System.Drawing.Point((nw0 - nw1) / 2, nh00)
            Case 3
                Return New System.Drawing.Point(nw0 - nw1, nh00)
            Case 4
                Return New System.Drawing.Point(0, nh00 + (nh0 - nh00 - nh1) / 2)
            Case 5
                Return New System.Drawing.Point((nw0 - nw1) / 2, nh00 + (nh0 - nh00 - nh1) / 2)
            Case 6
                Return New System.Drawing.Point(nw0 - nw1, nh00 + (nh0 - nh00 - nh1) / 2)
            Case 7
                Return New System.Drawing.Point(0, nh0 - nh1)
            Case 8
                Return New System.Drawing.Point((nw0 - nw1) / 2, nh0 - nh1)
            Case 9
                Return New System.Drawing.Point(nw0 - nw1, nh0 - nh1)
            Case Else
                Return New System.Drawing.Point((nw0 - nw1) / 2, nh00 + (nh0 - nh00 - nh1) / 2)
        End Select
    End Function
    ''' <summary>
    ''' Only forwards to MidSubstring, so a length of 0 also means the rest of the string.
    ''' </summary>
    Public Function SafeSubstring(ByVal c1 As String, ByVal n1 As Integer, ByVal n2 As Integer) As String
        Return MidSubstring(c1, n1, n2)
    End Function
    ''' <summary>
    ''' Unlike Mid, a length of 0 means "to the end": MidSubstring("abcd", 2, 0) is "bcd" and
    ''' MidSubstring("abcd", 2, 2) is "bc".
    ''' </summary>
    Public Function MidSubstring(ByVal c1 As String, ByVal n1 As Integer, ByVal n2 As Integer) As String
        If n2 = 0 Then
            Return Mid(c1, n1)
        Else
            Return Mid(c1, n1, n2)
        End If
    End Function
    Public Function LeftSubstring(ByVal c1 As String, ByVal n1 As Integer) As String
        Return Left(c1, n1)
    End Function
    ''' <summary>
    ''' n2 is not used; the result is the last n1 characters.
    ''' </summary>
    Public Function RightSubstring(ByVal c1 As String, ByVal n1 As Integer, ByVal n2 As Integer) As String
        Return Right(c1, n1)
    End Function
    ''' <summary>
    ''' Len returns 0 for Nothing, which GetMachineCode relies on when s1 was never assigned.
    ''' </summary>
    Public Function TextLength(ByVal c1 As String) As Integer
        Return Len(c1)
    End Function
    ''' <summary>
    ''' Val reads the leading number and stops at the first character that can't be part of it, so
    ''' "12ab" gives 12 and "" gives 0; the Double is then rounded to Integer.
    ''' </summary>
    Public Function ToNumber(ByVal c1 As String) As Integer
        Return Val(c1)
    End Function
    ''' <summary>
    ''' Str puts a leading space before non-negative numbers, so 5 becomes " 5".
    ''' </summary>
    Public Function NumberToString(ByVal n1 As Integer) As String
        Return Str(n1)
    End Function
    ''' <summary>
    ''' Asc throws on an empty string, hence the 0; for longer text only the first character's code
    ''' is returned.
    ''' </summary>
    Public Function CharCode(ByVal c1 As String) As Integer
        If c1 = "" Then
            Return 0
        Else
            Return Asc(c1)
        End If
    End Function
    ''' <summary>
    ''' Chr(65) is "A".
    ''' </summary>
    Public Function CharFromCode(ByVal n1 As Integer) As String
        Return Chr(n1)
    End Function
End Module
