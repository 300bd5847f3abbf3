' Drives a dictionary browser form: a radio button picks a search mode, and the handler for that
' mode fills TreeView1 with category nodes. Picking a node or pressing ButtonSs writes a query
' into AppGlobals.sqlstr, and ExecuteSQL runs it into dataset1 and lists the results in
' ListBoxCmlb. Clicking a listed entry runs DelFile, ShowData, ShowPicture and playerYx in that
' order, so the temp directory is emptied before the row's fields, images and sound are extracted
' and shown; Timer1 then slides the overlay pictures. AppGlobals.start is a shared gate: it is 1
' while a user action should trigger queries and display, and ExecuteSQL resets it to -1 so
' programmatic selection changes don't re-enter. ExecuteSQL relies on CHK being filled first at
' load, so CHK sits at dataset1.Tables(0) and CHYY at index 1.
Imports System.IO
Imports System.IO.FileStream
Imports System.Data.OleDb

Public Class ForQcmd
    Inherits System.Windows.Forms.Form
#Region " Windows 窗体设计器生成的代码 "
    ''' <summary>
    ''' Fields of the entry currently shown, filled by ShowData from AppGlobals.myrow. ButtonJy and
    ''' ButtonFy reuse CategoryCode and LevelCode for their related-entry queries.
    ''' </summary>
    Public CurrentEntry As String, SourceText As String, PhoneticCode As String
    Public StructureCode As String, CategoryCode As String, LevelCode As String, UsageText As String
    ''' <summary>
    ''' PictureCodes holds the picture spec that ShowPicture parses, in the form
    ''' background;overlay1,overlay2.
    ''' </summary>
    Public Pinyin As String, Explanation As String, PictureCodes As String
    ''' <summary>
    ''' Sound file name for the current entry, taken from a leading [name] on the row text or set to
    ''' a fixed name by ShowData or ForQcmd_Load. playerYx and LabelYx_Click load it from the temp
    ''' directory.
    ''' </summary>
    Public cYxName As String
    ''' <summary>
    ''' Movement direction digit for each overlay picture, read by Timer1_Tick. A value of -1 means
    ''' no movement; ListBoxCmlb_Click sets this before each entry is shown.
    ''' </summary>
    Private nYdcs1 As Integer, nYdcs2 As Integer
    ''' <summary>
    ''' Current year as text, set at load and compared there against a fixed year.
    ''' </summary>
    Private cDqrq As String
    ''' <summary>
    ''' Holds the CHK table and, once usage mode has run, the CHYY table. ExecuteSQL picks between
    ''' them by index, not by name.
    ''' </summary>
    Private dataset1 As New DataSet

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
#End Region

    ''' <summary>
    ''' Copies the row at AppGlobals.rownumber into the form fields and labels. Usage rows
    ''' (RadioButtonYy) are read with a different column layout from main-table rows.
    ''' RegistrationState and the phonetic code decide how much of the entry is revealed. This must
    ''' run before ShowPicture and playerYx, which consume PictureCodes and cYxName.
    ''' </summary>
    Private Sub ShowData()
        Dim cKg As String
        Dim nYkh As Short, nZkh As Short
        Dim cHh As String = vbCrLf
        ' rownumber is set to the selected list index by ListBoxCmlb_Click just before this call.
        AppGlobals.myrow = AppGlobals.mytable.Rows(AppGlobals.rownumber)
        CurrentEntry = AppGlobals.myrow(0).ToString
        If Not RadioButtonYy.Checked Then
            ' Entry text in the main table is stored encoded and is decoded with key 20 for
            ' display; usage rows are shown as stored.
            CurrentEntry = AppGlobals.DecodeText(CurrentEntry, 20)
        End If
        ' Two spaces pad each side of the label, which is then centred over LabelCy by halving the
        ' width difference. For example, widths of 400 and 120 give a Left of 140.
        cKg = Space(2)
        LabelCm.Text = cKg & CurrentEntry & cKg
        LabelCm.Left = (LabelCy.Width - LabelCm.Width) / 2
        If RadioButtonYy.Checked Then
            UsageText = AppGlobals.myrow(1).ToString
            ' An optional [name] prefix on the text names the sound file. With "[ab.wav]text", '['
            ' is at 1 and ']' at 8, so 6 characters from position 2 give "ab.wav", and the text
            ' becomes "text".
            nZkh = AppGlobals.IndexStr(UsageText, "[", 1)
            nYkh = AppGlobals.IndexStr(UsageText, "]", 1)
            If nZkh = 1 And nYkh > 0 Then
                cYxName = AppGlobals.MidSubstring(UsageText, 2, nYkh - 2)
                UsageText = Mid(UsageText, nYkh + 1)
            Else
                cYxName = Nothing
            End If
            ' Usage text is decoded with key 1, unlike entry text, and then passed through
            ' FormatSemicolonLines for display.
            UsageText = AppGlobals.DecodeText(UsageText, 1)
            ' Usage rows keep their picture codes in column 3; main-table rows keep them in column
            ' 8.
            PictureCodes = AppGlobals.myrow(3).ToString
            UsageText = AppGlobals.FormatSemicolonLines(UsageText)
        Else
            SourceText = AppGlobals.myrow(1).ToString
            nZkh = AppGlobals.IndexStr(SourceText, "[", 1)
            nYkh = AppGlobals.IndexStr(SourceText, "]", 1)
            ' The same [name] prefix handling as for usage text, applied here to the source
            ' column.
            If nZkh = 1 And nYkh > 0 Then
                cYxName = AppGlobals.MidSubstring(SourceText, 2, nYkh - 2)
                SourceText = Mid(SourceText, nYkh + 1)
            Else
                cYxName = Nothing
            End If
            PhoneticCode = AppGlobals.myrow(2).ToString
            StructureCode = AppGlobals.myrow(3).ToString
            CategoryCode = AppGlobals.myrow(4).ToString
            LevelCode = AppGlobals.myrow(5).ToString
            Pinyin = AppGlobals.myrow(6).ToString
            LabelPy.Text = cKg & Pinyin & cKg
            LabelPy.Left = (LabelCy.Width - LabelPy.Width) / 2
            ' The explanation gets a four-space indent before it is placed in LabelCy.
            Explanation = Space(4) & AppGlobals.myrow(7).ToString
            PictureCodes = AppGlobals.myrow(8).ToString
        End If
        ' A non-empty code with no ';' gets one appended, so ShowPicture treats the whole string
        ' as the background name. For example, "abc" becomes "abc;", which yields background "abc"
        ' and no overlays.
        If AppGlobals.TextLength(PictureCodes) > 0 And AppGlobals.CountStr(PictureCodes, ";") = 0 Then
            PictureCodes &= ";"
        End If
        ' When RegistrationState is 100, two cases are blanked: usage entries past list index 92,
        ' and main entries whose phonetic code does not start with A. Blanked entries get the
        ' fixed picture code and sound name. Otherwise, and in any other state, the full text is
        ' shown.
        If AppGlobals.RegistrationState = 100 Then
            If RadioButtonYy.Checked Then
                If ListBoxCmlb.SelectedIndex > 92 Then
                    LabelCy.Text = Nothing
                    LabelCm.Text = Nothing
                    LabelPy.Text = Nothing
                    PictureCodes = "uwzct;"
                    cYxName = "w0031.swf"
                Else
                    LabelCy.Text = UsageText
                End If
            ElseIf UCase(AppGlobals.MidSubstring(PhoneticCode, 1, 1)) = "A" Then
                LabelCy.Text = cHh & cHh & cHh & Explanation
                ' TextBoxCc receives the pinyin and the source under labelled headings; ButtonCc
                ' expands the box to show them.
                TextBoxCc.Text = "【拼音】：" & cHh & Pinyin & cHh & "【出处】：" & cHh & SourceText
            Else
                TextBoxCc.Text = Nothing
                LabelCy.Text = Nothing
                LabelCm.Text = Nothing
                LabelPy.Text = Nothing
                ' Blanked entries still get a picture code, so ShowPicture has a background to
                ' load.
                PictureCodes = "uwzct;"
                cYxName = "w0031.swf"
            End If
        ElseIf RadioButtonYy.Checked Then
            LabelCy.Text = UsageText
            TextBoxCc.Text = Nothing
        Else
            LabelCy.Text = cHh & cHh & cHh & Explanation
            TextBoxCc.Text = "【拼音】：" & cHh & Pinyin & cHh & "【出处】：" & cHh & SourceText
        End If
    End Sub

    ''' <summary>
    ''' Plays the entry's sound only when the file exists under AppGlobals.DICM and LabelYx shows
    ''' its on text. The file is first extracted to the temp directory, and the player reads it from
    ''' there. When sound is off, the player is only disabled.
    ''' </summary>
    Private Sub playerYx()
        If File.Exists(AppGlobals.DICM & cYxName) Then
            If LabelYx.Text = "音效开" Then
                AppGlobals.ExtractFile(cYxName, AppGlobals.DICM, 100)
                AMPlayer.URL = AppGlobals.TempDirectory & cYxName
                AMPlayer.Enabled = True
            Else
                AMPlayer.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Parses PictureCodes into a background name and up to two overlay names, then resolves each
    ''' to a .jpg or .gif under AppGlobals.DICP. It extracts them to the temp directory and lays
    ''' them out on LabelCy. An overlay's leading digits give its anchor position and scale; a
    ''' trailing digit gives the movement direction stored in nYdcs1 or nYdcs2 for Timer1_Tick.
    ''' </summary>
    Private Sub ShowPicture()
        Dim cBjt$, cTp1$, cTp2$, cWj$, cWz1$, cWz2$
        Dim nBl1%, nBl2%
        Dim nFh%, nDh%
        ' With a ';', the background comes before it and the overlays after it, split by ','. For
        ' "bg;12xyz3,45pq", nFh=3 and nDh=10, giving background "bg", overlay 1 "12xyz3" and
        ' overlay 2 "45pq".
        nFh = AppGlobals.IndexStr(PictureCodes, ";", 1)
        nDh = AppGlobals.IndexStr(PictureCodes, ",", 1)
        If nFh > 0 Then
            cBjt = AppGlobals.LeftSubstring(PictureCodes, nFh - 1)
            If nDh > 0 Then
                cTp1 = AppGlobals.MidSubstring(PictureCodes, nFh + 1, nDh - nFh - 1)
                cTp2 = Mid(PictureCodes, nDh + 1)
            ElseIf AppGlobals.TextLength(PictureCodes) > 8 Then
                cTp1 = Mid(PictureCodes, nFh + 1)
                cTp2 = Nothing
            Else
                cTp1 = Nothing
                cTp2 = Nothing
            End If
        Else
            ' Without a ';', the code gives no background name, and the fallback image is used
            ' later. A comma splits two overlays; otherwise a code longer than 4 characters is
            ' taken as one overlay.
            cBjt = Nothing
            If nDh > 0 Then
                cTp1 = AppGlobals.LeftSubstring(PictureCodes, nDh - 1)
                cTp2 = Mid(PictureCodes, nDh + 1)
            ElseIf AppGlobals.TextLength(PictureCodes) > 4 Then
                cTp1 = PictureCodes
                cTp2 = Nothing
            Else
                cTp1 = Nothing
                cTp2 = Nothing
            End If
        End If
        Dim nGd1%, nGd2%, nLeft%, nKd1%, nKd2%, nWz1%
        ' When ToNumber reads the overlay code as positive, its first digit is the anchor position
        ' for ComputeAnchorPoint and its second digit is the scale; both are then stripped.
        ' "12xyz3" gives nWz1=1 and nBl1=2, leaving "xyz3".
        If cTp1 <> Nothing AndAlso AppGlobals.ToNumber(cTp1) > 0 Then
            nWz1 = AppGlobals.ToNumber(AppGlobals.LeftSubstring(cTp1, 1))
            nBl1 = AppGlobals.ToNumber(Mid(cTp1, 2, 1))
            cTp1 = Mid(cTp1, 3)
        End If
        Dim nWz2%
        If cTp2 <> Nothing AndAlso AppGlobals.ToNumber(cTp2) > 0 Then
            nWz2 = AppGlobals.ToNumber(AppGlobals.LeftSubstring(cTp2, 1))
            nBl2 = AppGlobals.ToNumber(AppGlobals.MidSubstring(cTp2, 2, 1))
            cTp2 = Mid(cTp2, 3)
        End If
        ' A trailing character with code 48–57 ('0'–'9') is the movement direction for Timer1_Tick
        ' and is removed. "xyz3" sets nYdcs1=3 and leaves "xyz". Without such a digit, the
        ' direction stays at the -1 set by ListBoxCmlb_Click.
        cWz1 = Microsoft.VisualBasic.Right(cTp1, 1)
        cWz2 = Microsoft.VisualBasic.Right(cTp2, 1)
        If cTp1 <> Nothing AndAlso (AppGlobals.CharCode(cWz1) >= 48 And AppGlobals.CharCode(cWz1) <= 57) Then
            nYdcs1 = AppGlobals.ToNumber(cWz1)
            cTp1 = AppGlobals.MidSubstring(cTp1, 1, AppGlobals.TextLength(cTp1) - 1)
        End If
        If cTp2 <> Nothing AndAlso (AppGlobals.CharCode(cWz2) >= 48 And AppGlobals.CharCode(cWz2) <= 57) Then
            nYdcs2 = AppGlobals.ToNumber(cWz2)
            cTp2 = AppGlobals.MidSubstring(cTp2, 1, AppGlobals.TextLength(cTp2) - 1)
        End If
        ' Each name is tried as .jpg, then as .gif, in DICP. The background falls back to a fixed
        ' image, so cBjt always holds a file name after this; a missing overlay becomes Nothing.
        cWj = cBjt & ".jpg"
        If Not File.Exists(AppGlobals.DICP & cWj) Then
            cWj = cBjt & ".gif"
            If Not File.Exists(AppGlobals.DICP & cWj) Then
                cWj = "ugxsd.jpg"
            End If
        End If
        cBjt = cWj
        cWj = cTp1 & ".jpg"
        If Not File.Exists(AppGlobals.DICP & cWj) Then
            cWj = cTp1 & ".gif"
            If Not File.Exists(AppGlobals.DICP & cWj) Then
                cWj = Nothing
            End If
        End If
        cTp1 = cWj
        cWj = cTp2 & ".jpg"
        If Not File.Exists(AppGlobals.DICP & cWj) Then
            cWj = cTp2 & ".gif"
            If Not File.Exists(AppGlobals.DICP & cWj) Then
                cWj = Nothing
            End If
        End If
        cTp2 = cWj
        If cBjt <> Nothing Then
            ' Extracted copies land in the temp directory, which DelFile empties before each
            ' entry, so every image below is read from there.
            AppGlobals.ExtractFile(cBjt, AppGlobals.DICP, AppGlobals.ShiftKeyAlt)
        End If
        If cTp1 <> Nothing Then
            AppGlobals.ExtractFile(cTp1, AppGlobals.DICP, AppGlobals.ShiftKeyAlt)
            cTp1 = AppGlobals.TempDirectory & cTp1
        End If
        If cTp2 <> Nothing Then
            AppGlobals.ExtractFile(cTp2, AppGlobals.DICP, AppGlobals.ShiftKeyAlt)
            cTp2 = AppGlobals.TempDirectory & cTp2
        End If
        ' 220 matches the left offset used for ASFlash at load; it is passed to ComputeAnchorPoint
        ' along with the display area size.
        nLeft = 220
        If cTp1 <> Nothing Then
            ' Only the pixel size is needed here, so the bitmap is disposed at once and does not
            ' keep the temp file open.
            Dim imgTp1 As Image = New Bitmap(cTp1)
            nKd1 = imgTp1.Width
            nGd1 = imgTp1.Height
            imgTp1.Dispose()
        End If
        If cTp2 <> Nothing Then
            Dim imgTp2 As Image = New Bitmap(cTp2)
            nKd2 = imgTp2.Width
            nGd2 = imgTp2.Height
            imgTp2.Dispose()
        End If
        If cBjt <> Nothing Then
            Dim clrYs As Color
            ' The background name's first letter selects the colour scheme and its second letter
            ' the colour. 'U' sets only the text colour; 'X' or 'V' set the back colour from the
            ' primary colour and the text colour from the secondary one.
            Dim cYs As String = UCase(AppGlobals.MidSubstring(cBjt, 2, 1))
            If UCase(AppGlobals.MidSubstring(cBjt, 1, 1)) = "U" Then
                clrYs = AppGlobals.GetPrimaryColor(cYs)
                LabelCy.ForeColor = clrYs
            End If
            If UCase(AppGlobals.MidSubstring(cBjt, 1, 1)) = "X" Or UCase(AppGlobals.MidSubstring(cBjt, 1, 1)) = "V" Then
                clrYs = AppGlobals.GetPrimaryColor(cYs)
                LabelCy.BackColor = clrYs
                clrYs = AppGlobals.GetSecondaryColor(cYs)
                LabelCy.ForeColor = clrYs
            End If
        End If
        If cBjt <> Nothing Then
            ' Image.FromFile keeps the file open until the image is disposed, which DelFile does
            ' before deleting temp files. Backgrounds whose name does not start with 'U' are drawn
            ' at the bottom left.
            LabelCy.Image = Image.FromFile(AppGlobals.TempDirectory & cBjt)
            If UCase(AppGlobals.MidSubstring(cBjt, 1, 1)) <> "U" Then
                LabelCy.ImageAlign = ContentAlignment.BottomLeft
            End If
        End If
        If cTp1 <> Nothing And cTp2 <> Nothing Then
            PictureBoxBj1.Image = Image.FromFile(cTp1)
            ' The scale factor is nBl squared over two and is applied only in this two-overlay
            ' branch. A value of 1 gives 0.5, 2 gives 2 and 3 gives 4.5, so a 60-pixel width with
            ' nBl1=2 becomes 120.
            If nBl1 > 0 Then
                nKd1 = nKd1 * (nBl1 * nBl1 / 2)
                nGd1 = nGd1 * (nBl1 * nBl1 / 2)
            End If
            PictureBoxBj1.Width = nKd1
            PictureBoxBj1.Height = nGd1
            ' Timer1_Tick uses the same nWidth0 and nHeight0 as wrap bounds.
            PictureBoxBj1.Location = AppGlobals.ComputeAnchorPoint(nWz1, AppGlobals.nWidth0, AppGlobals.nHeight0, nLeft, nKd1, nGd1)
            PictureBoxBj1.Visible = True
            If nBl2 > 0 Then
                nKd2 = nKd2 * (nBl2 * nBl2 / 2)
                nGd2 = nGd2 * (nBl2 * nBl2 / 2)
            End If
            PictureBoxBj2.Image = Image.FromFile(cTp2)
            PictureBoxBj2.Width = nKd2
            PictureBoxBj2.Height = nGd2
            PictureBoxBj2.Location = AppGlobals.ComputeAnchorPoint(nWz2, AppGlobals.nWidth0, AppGlobals.nHeight0, nLeft, nKd2, nGd2)
            PictureBoxBj2.Visible = True
        End If
        ' With one overlay, the second box is cleared and hidden, and the first box keeps the
        ' image's own size.
        If cTp1 <> Nothing And cTp2 = Nothing Then
            PictureBoxBj1.Image = Image.FromFile(cTp1)
            PictureBoxBj2.Image = Nothing
            PictureBoxBj1.Width = nKd1
            PictureBoxBj1.Height = nGd1
            PictureBoxBj1.Location = AppGlobals.ComputeAnchorPoint(nWz1, AppGlobals.nWidth0, AppGlobals.nHeight0, nLeft, nKd1, nGd1)
            PictureBoxBj1.Visible = True
            PictureBoxBj2.Visible = False
        End If
        ' With no overlays, both boxes are hidden.
        If cTp1 = Nothing And cTp2 = Nothing Then
            PictureBoxBj1.Image = Nothing
            PictureBoxBj1.Image = Nothing
            PictureBoxBj1.Visible = False
            PictureBoxBj2.Visible = False
        End If
        ' Timer1 is started for every entry; Timer1_Tick moves only the boxes whose direction
        ' digit calls for motion.
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Rebuilds TreeView1 from strings of the form "root，child，child，", split at the full-width
    ''' comma. Text before the first comma becomes the root, and text between each pair of
    ''' consecutive commas becomes a child. "写景，天文，气象，" has 3 commas, so root "写景" gets the children
    ''' "天文" and "气象"; a string with one trailing comma gives a leaf root. Root tags hold the array
    ''' index, and child tags hold their 0-based position.
    ''' </summary>
    Private Sub ShowTreeview(ByRef DynTree() As String)
        Dim j%, i%, nDhs%, nWz%, nWz2%, nSx%
        Dim tNode As TreeNode
        TreeView1.Nodes.Clear()
        nSx = UBound(DynTree, 1)
        For i = 0 To nSx
            Dim cJd As String
            cJd = DynTree(i)
            nWz = AppGlobals.IndexStr(cJd, "，", 1)
            tNode = TreeView1.Nodes.Add(AppGlobals.MidSubstring(cJd, 1, nWz - 1))
            tNode.Tag = i
            nDhs = AppGlobals.CountStr(cJd, "，")
            For j = 1 To nDhs - 1
                Dim cNode As TreeNode
                cNode = New TreeNode
                cNode.Tag = j - 1
                nWz = AppGlobals.IndexStr(cJd, "，", j)
                nWz2 = AppGlobals.IndexStr(cJd, "，", j + 1)
                cNode.Text = AppGlobals.MidSubstring(cJd, nWz + 1, nWz2 - nWz - 1)
                tNode.Nodes.Add(cNode)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Disables the four entry-related buttons. Mode switches call this so buttons tied to the
    ''' previous entry can't act, and ListBoxCmlb_Click re-enables the ones that apply.
    ''' </summary>
    Private Sub CloseYl()
        ButtonCc.Enabled = False
        ButtonFy.Enabled = False
        ButtonJy.Enabled = False
        ButtonSs.Enabled = False
    End Sub

    ''' <summary>
    ''' Disposes the images on both picture boxes and LabelCy to release their files, then deletes
    ''' every file in the temp directory. It runs before each new entry is extracted and again on
    ''' exit.
    ''' </summary>
    Private Sub DelFile()
        If Not PictureBoxBj1.Image Is Nothing Then
            PictureBoxBj1.Image.Dispose()
        End If
        If Not PictureBoxBj2.Image Is Nothing Then
            PictureBoxBj2.Image.Dispose()
        End If
        If Not LabelCy.Image Is Nothing Then
            LabelCy.Image.Dispose()
        End If
        Dim directoryInfo As New DirectoryInfo(AppGlobals.TempDirectory)
        Dim item As FileInfo
        For Each item In directoryInfo.GetFiles
            File.Delete(item.FullName)
        Next
    End Sub

    ''' <summary>
    ''' Runs the query held in AppGlobals.sqlstr into the named DataTable of dataset1 and makes the
    ''' result the current AppGlobals.mytable. It then lists the first column of every row in
    ''' ListBoxCmlb through AppGlobals.DynamicTreeview2. Errors during the fill are swallowed,
    ''' leaving mytable as it was. The return value is never assigned, so callers use only the side
    ''' effects.
    ''' </summary>
    Public Function ExecuteSQL(ByVal SQL As String, ByVal table As String) As Object
        Try
            ' Fill adds rows to an existing DataTable of the same name rather than replacing them,
            ' so the table being filled is emptied first.
            If dataset1.Tables.Contains(table) Then
                dataset1.Tables(table).Rows.Clear()
            End If
            AppGlobals.adapter1 = New OleDbDataAdapter(AppGlobals.sqlstr, AppGlobals.mycon)
            AppGlobals.adapter1.Fill(dataset1, table)
            ' Table index follows creation order: ForQcmd_Load creates CHK first and
            ' RadioButtonYy_CheckedChanged creates CHYY later, so usage mode reads index 1.
            If RadioButtonYy.Checked Then
                AppGlobals.mytable = dataset1.Tables(1)
            Else
                AppGlobals.mytable = dataset1.Tables(0)
            End If
            AppGlobals.rownumber = 0
            AppGlobals.myrow = AppGlobals.mytable.Rows(AppGlobals.rownumber)
        Catch ex As Exception
        End Try
        AppGlobals.mycon.Close()
        ' Takes the first of the query's last four characters, which for the initial-letter query
        ' is the letter itself. A query ending "like 'A%')" ends in "A%')", giving "A".
        Dim cSzm As String = AppGlobals.LeftSubstring(Microsoft.VisualBasic.Right(AppGlobals.sqlstr, 4), 1)
        Dim oJg As Object
        Dim n As Integer
        Dim nHs As Integer = AppGlobals.mytable.Rows.Count
        AppGlobals.DynamicTreeview2 = Nothing
        ' The array is sized to the row count. With 0 rows, New String(-1) {} gives an empty
        ' array, and the loop does not run.
        AppGlobals.DynamicTreeview2 = New String(nHs - 1) {}
        For n = 0 To nHs - 1
            AppGlobals.myrow = AppGlobals.mytable.Rows(n)
            CurrentEntry = AppGlobals.myrow(0).ToString
            ' Usage entries are listed as stored. Main entries are decoded, except when
            ' RegistrationState is 100 and the query letter is not A; then they are listed as
            ' stored.
            If RadioButtonYy.Checked Then
                AppGlobals.DynamicTreeview2(n) = CurrentEntry
            ElseIf AppGlobals.RegistrationState = 100 Then
                If cSzm = "A" Then
                    AppGlobals.DynamicTreeview2(n) = AppGlobals.DecodeText(CurrentEntry, 20)
                Else
                    AppGlobals.DynamicTreeview2(n) = CurrentEntry
                End If
            Else
                AppGlobals.DynamicTreeview2(n) = AppGlobals.DecodeText(CurrentEntry, 20)
            End If
        Next
        If nHs > 0 Then
            ' Binding the list and setting SelectedIndex can raise SelectedIndexChanged, which
            ' shows an entry only while AppGlobals.start is 1.
            ListBoxCmlb.DataSource = AppGlobals.DynamicTreeview2
            ' RadioButtonJgz, which copies the result into CXB, is offered only for main-table
            ' results of more than 20 rows, matching the limit in RadioButtonJgz_CheckedChanged.
            ' Otherwise RadioButtonYkz is checked.
            If nHs > 20 Then
                If Not RadioButtonYy.Checked Then
                    RadioButtonJgz.Enabled = True
                Else
                    RadioButtonJgz.Enabled = False
                    RadioButtonYkz.Checked = True
                End If
            Else
                RadioButtonJgz.Enabled = False
                RadioButtonYkz.Checked = True
            End If
            If RadioButtonYy.Checked Then
                ' Usage mode starts with nothing selected; other modes select the first entry.
                ListBoxCmlb.SelectedIndex = -1
            Else
                ListBoxCmlb.SelectedIndex = 0
            End If
        Else
            ListBoxCmlb.SelectedIndex = -1
            TextBoxGjc.Text = "没找到新内容！"
        End If
        ' Callers turn the list yellow before querying; this colour marks the query as finished.
        ListBoxCmlb.BackColor = Color.LightSeaGreen
        ListBoxCmlb.Refresh()
        ' Resets the gate so later programmatic selection or tree changes don't trigger another
        ' query or display.
        AppGlobals.start = -1
        Return oJg
    End Function

    ''' <summary>
    ''' Sets up the start screen: an optional intro animation, a background tune, the initial
    ''' letter-A query and the initial-letter tree. It then reparents the display controls, fills
    ''' the machine code label and applies the RegistrationState and year checks.
    ''' </summary>
    Private Sub ForQcmd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim aryYxNames() As String
        ' The animation is shown only when its file exists under DICM. It covers the display area
        ' at (220, 4), sized nWidth0 by nHeight0, and is loaded from the Music folder under the
        ' current directory.
        If File.Exists(AppGlobals.DICM & "f0001.swf") Then
            ASFlash.Width = AppGlobals.nWidth0
            ASFlash.Height = AppGlobals.nHeight0
            ASFlash.Top = 4
            ASFlash.Left = 220
            ASFlash.Visible = True
            Dim cFlash As String = Directory.GetCurrentDirectory() & "/Music/f0001.swf"
            ASFlash.Movie = cFlash
            ASFlash.Play()
            ASFlash.Playing = True
        Else
            ASFlash.Visible = False
        End If
        aryYxNames = New String() {"m0008.mid", "m0018.mid", "m0024.mid", "m0022.mid", "m0044.mid", "m0045.mid", "m0046.mid", "m0047.mid"}
        Dim dNow As DateTime
        dNow = DateTime.Now
        cDqrq = dNow.Year
        '--------随机播放音乐-----------------------
        Dim i As Short
        ' The current second picks one of eight tunes. Second 30 falls in 29–35 and gives index 4,
        ' "m0044.mid"; the ranges cover 0–59, so i is always set.
        Select Case dNow.Second
            Case 0 To 7
                i = 0
            Case 8 To 16
                i = 1
            Case 17 To 21
                i = 2
            Case 22 To 28
                i = 3
            Case 29 To 35
                i = 4
            Case 36 To 42
                i = 5
            Case 43 To 50
                i = 6
            Case 51 To 59
                i = 7
        End Select
        cYxName = aryYxNames(i)
        AppGlobals.ExtractFile(cYxName, AppGlobals.DICM, 100)
        ' Playback is set up only if extraction produced the file in the temp directory.
        If File.Exists(AppGlobals.TempDirectory & cYxName) = True Then
            AMPlayer.URL = AppGlobals.TempDirectory & cYxName
        End If

        ' This first fill creates the CHK DataTable at index 0 of dataset1, which ExecuteSQL
        ' depends on.
        AppGlobals.sqlstr = "select *  from CHK  where (ym like 'A%')"
        ExecuteSQL(AppGlobals.sqlstr, "CHK")
        ' ExecuteSQL left start at -1, so clearing the selection here and selecting the first tree
        ' node below run no query.
        ListBoxCmlb.SelectedIndex = -1
        AppGlobals.mycon.Close()
        Dim i2%
        AppGlobals.DynamicTreeview = New String(22) {}
        ' These are 23 initial letters: the alphabet without I, U and V, which ButtonSs also
        ' rejects in letter mode. Each gets a trailing comma so ShowTreeview makes it a leaf root.
        Dim aryStr As String = "ABCDEFGHJKLMNOPQRSTWXYZ"
        For i2 = 0 To 22
            AppGlobals.DynamicTreeview(i2) = AppGlobals.MidSubstring(aryStr, i2 + 1, 1) & "，"
        Next
        ShowTreeview(AppGlobals.DynamicTreeview)
        TreeView1.SelectedNode = TreeView1.Nodes(0)
        TreeView1.Select()
        ' As children of LabelCy, these controls are positioned relative to it and drawn over its
        ' background image; Timer1_Tick wraps the picture boxes within those coordinates.
        PictureBoxBj1.Parent = LabelCy
        PictureBoxBj2.Parent = LabelCy
        LabelCm.Parent = LabelCy
        LabelCm.Left = 0
        LabelPy.Parent = LabelCy
        LabelPy.Left = 0
        Dim cJqm$, s$, nKxjs%
        ' Shows the machine code up to, but not including, its last '-'. With the last '-' at
        ' position 6, the first 5 characters are shown.
        cJqm = AppGlobals.GetMachineCode()
        nKxjs = AppGlobals.FindLastIndex(cJqm, "-")
        s = AppGlobals.MidSubstring(cJqm, 1, nKxjs - 1)
        LabelTzm.Text = s
        ' ButtonZc is enabled only when RegistrationState is 100.
        If AppGlobals.RegistrationState = 100 Then
            ButtonZc.Enabled = True
        Else
            ButtonZc.Enabled = False
        End If
        ' From a fixed year on, the form shows a message and disables the list and the tree,
        ' leaving only the keyword box usable.
        If AppGlobals.ToNumber(cDqrq) >= 2008 Then
            TextBoxGjc.Text = "请下载最新版本！"
            TextBoxGjc.Enabled = True
            ListBoxCmlb.Enabled = False
            TreeView1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Builds a query for the selected tree node according to the checked mode and runs it. It does
    ''' nothing while start is -1 or in usage mode. In character-position mode the node only chooses
    ''' the position, and ButtonSs runs the search.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        If AppGlobals.start = -1 Then Exit Sub
        If RadioButtonYy.Checked Then
            TextBoxGjc.Enabled = False
            Exit Sub
        End If
        If RadioButtonCm.Checked Then
            ButtonSs.Enabled = True
            TextBoxGjc.Text = "此处输入关键字"
            TextBoxGjc.Enabled = True
            Exit Sub
        End If
        Dim lj1 As New TreeNode

        Dim catalog$
        lj1.Text = TreeView1.SelectedNode.Text
        ListBoxCmlb.BackColor = Color.Yellow
        ' With RadioButtonJgz checked, queries run against the CXB copy of the last large result
        ' instead of CHK.
        If RadioButtonJgz.Checked Then
            catalog = "select * from CXB"
        Else
            catalog = "select * from CHK"
        End If
        If RadioButtonYm.Checked Then
            ' Letter nodes query only when the node text starts with a character of code 65–96 and
            ' only while start is 1.
            If AppGlobals.CharCode(lj1.Text) >= 65 And AppGlobals.CharCode(lj1.Text) <= 96 And AppGlobals.start = 1 Then
                AppGlobals.sqlstr = catalog + " where (ym like '" + lj1.Text + "%')"
            End If
        End If
        If RadioButtonZs.Checked Then
            Dim slxs$, lx$
            ' The full-width comma is encoded with the same key as the stored entries so INSTR can
            ' find it in cm. Lengths of 7 and more exclude entries that contain it.
            slxs = "，"
            slxs = AppGlobals.EncodeText(slxs, 20)
            lx = lj1.Text
            Select Case lx
                Case "三个字"
                    AppGlobals.sqlstr = catalog & " where len(rtrim(cm)) = 3"
                Case "四个字"
                    AppGlobals.sqlstr = catalog & " where len(rtrim(cm)) = 4"
                Case "五个字"
                    AppGlobals.sqlstr = catalog & " where len(rtrim(cm)) = 5"
                Case "六个字"
                    AppGlobals.sqlstr = catalog & " where len(rtrim(cm)) = 6"
                Case "七个字"
                    AppGlobals.sqlstr = catalog & " where len(rtrim(cm)) = 7 and (INSTR(cm,'" + slxs + "') = 0)"
                Case "八个字"
                    AppGlobals.sqlstr = catalog & " where len(rtrim(cm)) = 8 and (INSTR(cm,'" + slxs + "') = 0)"
                Case "九个字"
                    AppGlobals.sqlstr = catalog & " where len(rtrim(cm)) = 9 and (INSTR(cm,'" + slxs + "') = 0)"
                Case "十个字"
                    AppGlobals.sqlstr = catalog & " where len(rtrim(cm)) = 10 and (INSTR(cm,'" + slxs + "') = 0)"
                Case "其它字"
                    AppGlobals.sqlstr = catalog & " where len(rtrim(cm)) > 10 and (INSTR(cm,'" + slxs + "') = 0)"

            End Select
        End If
        If RadioButtonJz.Checked Then
            Dim slxs$, lx$
            slxs = "，"
            slxs = AppGlobals.EncodeText(slxs, 20)
            lx = lj1.Text
            ' Sentence nodes require the comma, and the length counts it, so a six-character
            ' sentence has length 7 and a fourteen-character one has length 15.
            Select Case lx
                Case "六字句"
                    AppGlobals.sqlstr = catalog & " where (len(rtrim(cm)) = 7) and (INSTR(cm,'" + slxs + "') > 0) "
                Case "七字句"
                    AppGlobals.sqlstr = catalog & " where (len(rtrim(cm)) = 8) and (INSTR(cm,'" + slxs + "') > 0) "
                Case "八字句"
                    AppGlobals.sqlstr = catalog & " where (len(rtrim(cm)) = 9) and (INSTR(cm,'" + slxs + "') > 0) "
                Case "九字句"
                    AppGlobals.sqlstr = catalog & " where (len(rtrim(cm)) = 10) and (INSTR(cm,'" + slxs + "') > 0) "

                Case "十字句"
                    AppGlobals.sqlstr = catalog & " where (len(rtrim(cm)) = 11) and (INSTR(cm,'" + slxs + "') > 0) "
                Case "十二字句"
                    AppGlobals.sqlstr = catalog & " where (len(rtrim(cm)) = 13) and (INSTR(cm,'" + slxs + "') > 0) "
                Case "十四字句"
                    AppGlobals.sqlstr = catalog & " where (len(rtrim(cm)) = 15) and (INSTR(cm,'" + slxs + "') > 0) "
                Case "其它句"
                    AppGlobals.sqlstr = catalog & " where (len(rtrim(cm)) > 15) and (INSTR(cm,'" + slxs + "') > 0) "
            End Select
        End If
        If RadioButtonDz.Checked Then
            Dim lx$
            lx = lj1.Text
            ' Patterns compare characters by position: left(right(cm, len-k), 1) drops the first k
            ' characters and takes the next, character k+1. For "ABAC", k=2 gives the third
            ' character, which is compared with the first. "AABB" tests both the 2nd against the
            ' 1st and the 3rd against the 4th.
            Select Case lx
                Case "AABC"
                    AppGlobals.sqlstr = catalog & " where (left(right(cm,len(rtrim(cm))-1),1) = left(cm,1)) "

                Case "ABAC"
                    AppGlobals.sqlstr = catalog & " where (left(right(cm,len(rtrim(cm))-2),1) = left(cm,1)) "

                Case "ABCA"
                    AppGlobals.sqlstr = catalog & " where (left(right(cm,len(rtrim(cm))-3),1) = left(cm,1)) "

                Case "ABBC"
                    AppGlobals.sqlstr = catalog & " where (left(right(cm,len(rtrim(cm))-1),1) = left(right(cm,len(rtrim(cm))-2),1)) "

                Case "ABCB"
                    AppGlobals.sqlstr = catalog & " where (left(right(cm,len(rtrim(cm))-1),1) = left(right(cm,len(rtrim(cm))-3),1)) "

                Case "ABCC"
                    AppGlobals.sqlstr = catalog & " where (left(right(cm,len(rtrim(cm))-2),1) = left(right(cm,len(rtrim(cm))-3),1)) "

                Case "AABB"
                    AppGlobals.sqlstr = catalog & " where (left(right(cm,len(rtrim(cm))-1),1) = left(cm,1) and left(right(cm,len(rtrim(cm))-2),1) = left(right(cm,len(rtrim(cm))-3),1)) "

            End Select
        End If
        ' Structure and category nodes match by prefix of the node text, so selecting a root
        ' matches every stored value that starts with the root's text.
        If RadioButtonJg.Checked Then
            AppGlobals.sqlstr = catalog & " where (cx like '" & lj1.Text & "%')"
        End If
        If RadioButtonFl.Checked Then
            AppGlobals.sqlstr = catalog & " where (ZT like '" & lj1.Text & "%')"
        End If
        ' If no branch above set it, AppGlobals.sqlstr still holds the previous query, and that
        ' query runs again. Results always go into the "CHK" DataTable, even when reading CXB.
        ExecuteSQL(AppGlobals.sqlstr, "CHK")
        ' Buttons tied to a single entry stay disabled until an entry is clicked.
        ButtonJy.Enabled = False : ButtonFy.Enabled = False
        ButtonCc.Enabled = False
    End Sub

    ''' <summary>
    ''' Validates the keyword in TextBoxGjc and builds the search for letter, character-position or
    ''' explanation mode. It runs the search with start set to 1, so the first result is shown when
    ''' ExecuteSQL selects it.
    ''' </summary>
    Private Sub ButtonSs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSs.Click
        Dim catalog$
        Dim gjc$, gjc1$, gjc2$, gjc4$
        gjc = Trim(TextBoxGjc.Text)
        gjc1 = AppGlobals.MidSubstring(gjc, 1, 1)
        gjc2 = AppGlobals.MidSubstring(gjc, 2, 1)
        gjc4 = UCase(AppGlobals.LeftSubstring(gjc, 1))
        ' Rejects an empty keyword, one that ToNumber reads as positive, and any keyword
        ' containing an apostrophe, which would end the quoted SQL literal early.
        If AppGlobals.TextLength(gjc) = 0 Or AppGlobals.ToNumber(gjc) > 0 Or InStr(gjc, "'") > 0 Then TextBoxGjc.Text = "无效关键词！" : Exit Sub
        ' Character-position mode needs a first character whose code is above 255 in absolute
        ' value; Abs covers negative codes returned by CharCode.
        If RadioButtonCm.Checked And (Math.Abs(AppGlobals.CharCode(AppGlobals.MidSubstring(gjc, 1, 1)))) <= 255 Then TextBoxGjc.Text = "请以汉字开头！" : Exit Sub
        ' Letter mode rejects I, U and V, which have no tree node, and any first character with a
        ' code above 255.
        If RadioButtonYm.Checked And (gjc4 = "I" Or gjc4 = "U" Or gjc4 = "V" Or Math.Abs(AppGlobals.CharCode(gjc4)) > 255) Then
            TextBoxGjc.Text = "字母不对！" : Exit Sub
        End If
        ListBoxCmlb.BackColor = Color.Yellow
        AppGlobals.start = 1
        If RadioButtonJgz.Checked Then
            catalog = "select * from CXB"
        Else
            catalog = "select * from CHK"
        End If
        If RadioButtonYm.Checked Then
            gjc = UCase(gjc)
            AppGlobals.sqlstr = catalog + " where (ym like '" + gjc + "%')"
        End If
        If RadioButtonCm.Checked Then
            Dim TreeNode1 As TreeNode, mytree$
            TreeNode1 = TreeView1.SelectedNode
            If TreeNode1 Is Nothing Then
                mytree = ""
            Else
                mytree = TreeNode1.Text
            End If
            ' The selected tree node picks the positions. The first one or two keyword characters
            ' are encoded with key 20 to match the stored cm and placed after '_' wildcards; the
            ' third-character node, for example, gives like '__X%'. Pair nodes test both positions
            ' with two LIKE clauses. With no node selected, no case matches and sqlstr keeps its
            ' previous value.
            Select Case mytree
                Case "第一个字"
                    gjc = AppGlobals.EncodeText(gjc1, 20)
                    AppGlobals.sqlstr = catalog & " where cm like '" + gjc & "%'"
                Case "第二个字"
                    gjc = AppGlobals.EncodeText(gjc1, 20)
                    AppGlobals.sqlstr = catalog & " where (cm like '_" + gjc & "%')"
                Case "第三个字"
                    gjc = AppGlobals.EncodeText(gjc1, 20)
                    AppGlobals.sqlstr = catalog & " where (cm like '__" & gjc & "%')"
                Case "第四个字"
                    gjc = AppGlobals.EncodeText(gjc1, 20)
                    AppGlobals.sqlstr = catalog & " where (cm like '___" & gjc & "%')"
                Case "最后一字"
                    gjc = AppGlobals.EncodeText(gjc1, 20)

                    AppGlobals.sqlstr = catalog & " where (RIGHT(RTRIM(cm),1) = '" & gjc + "') "
                Case "包含某字"
                    gjc = AppGlobals.EncodeText(gjc1, 20)
                    AppGlobals.sqlstr = catalog & " where (INSTR(cm,'" + gjc + "') > 0 )"
                Case "第一二字"
                    ' Here the first two characters are encoded together and used as one prefix.
                    gjc = AppGlobals.EncodeText(AppGlobals.MidSubstring(gjc, 1, 2), 20)
                    AppGlobals.sqlstr = catalog & " where (cm like '" & gjc + "%')"

                Case "第一三字"
                    gjc1 = AppGlobals.EncodeText(gjc1, 20)
                    gjc2 = AppGlobals.EncodeText(gjc2, 20)
                    AppGlobals.sqlstr = catalog & " where (cm like '" & gjc1 + "%') and (cm like  '__" + gjc2 & "%')"
                Case "第一四字"
                    gjc1 = AppGlobals.EncodeText(gjc1, 20)
                    gjc2 = AppGlobals.EncodeText(gjc2, 20)
                    AppGlobals.sqlstr = catalog & " where (cm like '" & gjc1 + "%') and (cm like  '___" + gjc2 & "%')"
                Case "第二三字"
                    gjc1 = AppGlobals.EncodeText(gjc1, 20)
                    gjc2 = AppGlobals.EncodeText(gjc2, 20)
                    AppGlobals.sqlstr = catalog & " where (cm like '_" & gjc1 + "%') and (cm like  '__" + gjc2 & "%')"
                Case "第二四字"
                    gjc1 = AppGlobals.EncodeText(gjc1, 20)
                    gjc2 = AppGlobals.EncodeText(gjc2, 20)
                    AppGlobals.sqlstr = catalog & " where (cm like '_" & gjc1 + "%') and (cm like  '___" + gjc2 & "%')"
                Case "第三四字"
                    gjc1 = AppGlobals.EncodeText(gjc1, 20)
                    gjc2 = AppGlobals.EncodeText(gjc2, 20)
                    AppGlobals.sqlstr = catalog & " where (cm like '__" & gjc1 + "%') and (cm like  '___" + gjc2 & "%')"
            End Select
        End If
        ' Explanation search uses the keyword as typed, without encoding.
        If RadioButtonCy.Checked Then AppGlobals.sqlstr = catalog + " where (instr(cy,'" + gjc + "') > 0)"
        ExecuteSQL(AppGlobals.sqlstr, "CHK")
    End Sub
    ''' <summary>
    ''' Keeps the selected node highlighted while focus moves to the keyword box or the list.
    ''' </summary>
    Private Sub TreeView1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.LostFocus
        TreeView1.HideSelection = False

    End Sub

    ''' <summary>
    ''' A press on empty space, or to the right of a node's text, clears the selection. The next
    ''' press on a node then counts as a new selection and raises AfterSelect.
    ''' </summary>
    Private Sub TreeView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseDown
        Dim CurrentNode As TreeNode
        CurrentNode = Me.TreeView1.GetNodeAt(e.X, e.Y)
        If CurrentNode Is Nothing Then
            Me.TreeView1.SelectedNode = Nothing
        ElseIf CurrentNode.Bounds.Right < e.X Then
            Me.TreeView1.SelectedNode = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Letter mode rebuilds the 23-letter tree as at load. Like the other mode handlers, it clears
    ''' the list only when RadioButtonYkz is checked and disables the entry buttons. It sets the
    ''' list to Top 128, Height 268, ending at 396 just as the 40/356 layout of the tree-less modes
    ''' does.
    ''' </summary>
    Private Sub RadioButtonYm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonYm.Click
        AppGlobals.DynamicTreeview = Nothing
        AppGlobals.DynamicTreeview = New String(22) {}
        Dim i1%
        Dim aryStr As String = "ABCDEFGHJKLMNOPQRSTWXYZ"
        For i1 = 0 To 22
            AppGlobals.DynamicTreeview(i1) = AppGlobals.MidSubstring(aryStr, i1 + 1, 1) & "，"
        Next
        ShowTreeview(AppGlobals.DynamicTreeview)
        If RadioButtonYkz.Checked Then
            ListBoxCmlb.DataSource = Nothing
            ListBoxCmlb.SelectedIndex = -1
        End If
        CloseYl()
        ButtonSs.Enabled = True
        LabelPy.Visible = True
        TextBoxGjc.Enabled = True
        ListBoxCmlb.Top = 128 : ListBoxCmlb.Height = 268
    End Sub


    ''' <summary>
    ''' Character-position mode adds eleven leaf nodes whose texts ButtonSs matches. The keyword box
    ''' stays disabled until TreeView1_AfterSelect enables it for a chosen node.
    ''' </summary>
    Private Sub RadioButtonCm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonCm.Click
        AppGlobals.DynamicTreeview = Nothing
        AppGlobals.DynamicTreeview = New String(10) {}
        AppGlobals.DynamicTreeview(0) = "第一个字，"
        AppGlobals.DynamicTreeview(1) = "第二个字，"
        AppGlobals.DynamicTreeview(2) = "第三个字，"
        AppGlobals.DynamicTreeview(3) = "第四个字，"
        AppGlobals.DynamicTreeview(4) = "最后一字，"
        AppGlobals.DynamicTreeview(5) = "包含某字，"
        AppGlobals.DynamicTreeview(6) = "第一二字，"
        AppGlobals.DynamicTreeview(7) = "第一三字，"
        AppGlobals.DynamicTreeview(8) = "第一四字，"
        AppGlobals.DynamicTreeview(9) = "第二三字，"
        AppGlobals.DynamicTreeview(10) = "第三四字，"
        ShowTreeview(AppGlobals.DynamicTreeview)
        If RadioButtonYkz.Checked = True Then
            ListBoxCmlb.DataSource = Nothing
            ListBoxCmlb.SelectedIndex = -1
        End If
        CloseYl()
        LabelPy.Visible = True
        TextBoxGjc.Enabled = False
        ListBoxCmlb.Top = 128 : ListBoxCmlb.Height = 268
    End Sub


    ''' <summary>
    ''' Explanation mode needs no tree, so the list is stretched upward to Top 40 and the keyword
    ''' box gets a prompt.
    ''' </summary>
    Private Sub RadioButtonCy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonCy.Click
        TextBoxGjc.Focus()
        If RadioButtonYkz.Checked Then
            ListBoxCmlb.DataSource = Nothing
            ListBoxCmlb.SelectedIndex = -1
        End If
        CloseYl()
        TextBoxGjc.Text = "此处输入关键词"
        ButtonSs.Enabled = True
        LabelPy.Visible = True
        TextBoxGjc.Enabled = True
        ListBoxCmlb.Top = 40 : ListBoxCmlb.Height = 356
    End Sub

    ''' <summary>
    ''' Length mode; these node texts must match the cases in TreeView1_AfterSelect.
    ''' </summary>
    Private Sub RadioButtonZs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonZs.Click
        AppGlobals.DynamicTreeview = Nothing
        AppGlobals.DynamicTreeview = New String(8) {}
        AppGlobals.DynamicTreeview(0) = "三个字，"
        AppGlobals.DynamicTreeview(1) = "四个字，"
        AppGlobals.DynamicTreeview(2) = "五个字，"
        AppGlobals.DynamicTreeview(3) = "六个字，"
        AppGlobals.DynamicTreeview(4) = "七个字，"
        AppGlobals.DynamicTreeview(5) = "八个字，"
        AppGlobals.DynamicTreeview(6) = "九个字，"
        AppGlobals.DynamicTreeview(7) = "十个字，"
        AppGlobals.DynamicTreeview(8) = "其它字，"
        ShowTreeview(AppGlobals.DynamicTreeview)
        If RadioButtonYkz.Checked Then
            ListBoxCmlb.DataSource = Nothing
            ListBoxCmlb.SelectedIndex = -1
        End If
        CloseYl()
        LabelPy.Visible = True
        TextBoxGjc.Enabled = False
        ListBoxCmlb.Top = 128 : ListBoxCmlb.Height = 268
    End Sub

    ''' <summary>
    ''' Sentence mode; these node texts must match the length cases in TreeView1_AfterSelect.
    ''' </summary>
    Private Sub RadioButtonJz_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonJz.Click
        AppGlobals.DynamicTreeview = Nothing
        AppGlobals.DynamicTreeview = New String(7) {}
        AppGlobals.DynamicTreeview(0) = "六字句，"
        AppGlobals.DynamicTreeview(1) = "七字句，"
        AppGlobals.DynamicTreeview(2) = "八字句，"
        AppGlobals.DynamicTreeview(3) = "九字句，"
        AppGlobals.DynamicTreeview(4) = "十字句，"
        AppGlobals.DynamicTreeview(5) = "十二字句，"
        AppGlobals.DynamicTreeview(6) = "十四字句，"
        AppGlobals.DynamicTreeview(7) = "其它句，"
        ShowTreeview(AppGlobals.DynamicTreeview)
        If RadioButtonYkz.Checked Then
            ListBoxCmlb.DataSource = Nothing
            ListBoxCmlb.SelectedIndex = -1
        End If
        CloseYl()
        LabelPy.Visible = True
        TextBoxGjc.Enabled = False
        ListBoxCmlb.Top = 128 : ListBoxCmlb.Height = 268

    End Sub

    ''' <summary>
    ''' Repetition-pattern mode; these node texts are the pattern names handled in
    ''' TreeView1_AfterSelect.
    ''' </summary>
    Private Sub RadioButtonDz_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonDz.Click
        AppGlobals.DynamicTreeview = Nothing
        AppGlobals.DynamicTreeview = New String(6) {}
        AppGlobals.DynamicTreeview(0) = "AABC，"
        AppGlobals.DynamicTreeview(1) = "ABAC，"
        AppGlobals.DynamicTreeview(2) = "ABCA，"
        AppGlobals.DynamicTreeview(3) = "ABBC，"
        AppGlobals.DynamicTreeview(4) = "ABCB，"
        AppGlobals.DynamicTreeview(5) = "ABCC，"
        AppGlobals.DynamicTreeview(6) = "AABB，"
        ShowTreeview(AppGlobals.DynamicTreeview)
        If RadioButtonYkz.Checked Then
            ListBoxCmlb.DataSource = Nothing
            ListBoxCmlb.SelectedIndex = -1
        End If
        CloseYl()
        LabelPy.Visible = True
        TextBoxGjc.Enabled = False
        ListBoxCmlb.Top = 128 : ListBoxCmlb.Height = 268

    End Sub

    ''' <summary>
    ''' Structure mode. As a CheckedChanged handler, it runs both when the button is checked and
    ''' when it is unchecked.
    ''' </summary>
    Private Sub RadioButtonJg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonJg.CheckedChanged
        AppGlobals.DynamicTreeview = Nothing
        AppGlobals.DynamicTreeview = New String(10) {}
        AppGlobals.DynamicTreeview(0) = "主谓，"
        AppGlobals.DynamicTreeview(1) = "定中，"
        AppGlobals.DynamicTreeview(2) = "状中，"
        AppGlobals.DynamicTreeview(3) = "中补，"
        AppGlobals.DynamicTreeview(4) = "动宾，"
        AppGlobals.DynamicTreeview(5) = "联合，"
        AppGlobals.DynamicTreeview(6) = "连谓，"
        AppGlobals.DynamicTreeview(7) = "兼语，"
        AppGlobals.DynamicTreeview(8) = "紧缩，"
        AppGlobals.DynamicTreeview(9) = "复句，"
        AppGlobals.DynamicTreeview(10) = "名称，"
        ShowTreeview(AppGlobals.DynamicTreeview)
        If RadioButtonYkz.Checked Then
            ListBoxCmlb.DataSource = Nothing
            ListBoxCmlb.SelectedIndex = -1
        End If
        CloseYl()
        LabelPy.Visible = True
        TextBoxGjc.Enabled = False
        ListBoxCmlb.Top = 128 : ListBoxCmlb.Height = 268
    End Sub

    ''' <summary>
    ''' Category mode: each string gives one root with children, so the first string gives root "写人"
    ''' with eight children. Nodes query ZT by prefix. This handler also runs on both check and
    ''' uncheck.
    ''' </summary>
    Private Sub RadioButtonFl_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonFl.CheckedChanged
        AppGlobals.DynamicTreeview = Nothing
        AppGlobals.DynamicTreeview = New String(4) {}
        AppGlobals.DynamicTreeview(0) = "写人，相貌，言谈，性格，品德，才能，处事，感知，心理，"
        AppGlobals.DynamicTreeview(1) = "写景，天文，气象，季节，昼夜，人文，山水，"
        AppGlobals.DynamicTreeview(2) = "写物，植物，动物，建筑，物性，生活，"
        AppGlobals.DynamicTreeview(3) = "写事，经历，情况，事理，状态，其它，"
        AppGlobals.DynamicTreeview(4) = "其它，写作，名称，关系，"
        ShowTreeview(AppGlobals.DynamicTreeview)
        If RadioButtonYkz.Checked Then
            ListBoxCmlb.DataSource = Nothing
            ListBoxCmlb.SelectedIndex = -1
        End If
        CloseYl()
        LabelPy.Visible = True
        TextBoxGjc.Enabled = False
        ListBoxCmlb.Top = 128 : ListBoxCmlb.Height = 268
    End Sub

    ''' <summary>
    ''' Usage mode hides the pinyin and runs the CHYY query ordered by LB. As a CheckedChanged
    ''' handler, it also runs when usage mode is left. Its first run creates the CHYY DataTable at
    ''' index 1 of dataset1.
    ''' </summary>
    Private Sub RadioButtonYy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonYy.CheckedChanged
        If RadioButtonYkz.Checked = True Then
            ListBoxCmlb.DataSource = Nothing
            ListBoxCmlb.SelectedIndex = -1
        End If
        CloseYl()
        LabelPy.Text = Nothing
        LabelPy.Visible = False
        TextBoxGjc.Enabled = False
        ListBoxCmlb.Top = 40 : ListBoxCmlb.Height = 356
        AppGlobals.sqlstr = "select * from CHYY order by LB"
        ExecuteSQL(AppGlobals.sqlstr, "CHYY")
    End Sub

    ''' <summary>
    ''' Forwards selection changes only while start is 1, so binding or programmatic selection in
    ''' ExecuteSQL shows no entry unless a user action opened the gate.
    ''' </summary>
    Private Sub ListBoxCmlb_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxCmlb.SelectedIndexChanged
        If AppGlobals.start = 1 Then
            ListBoxCmlb_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Shows the selected entry. It resets movement and sound, stops playback and clears the temp
    ''' directory. It then runs ShowData, ShowPicture and playerYx in that order, since each later
    ''' step uses fields the earlier one sets.
    ''' </summary>
    Private Sub ListBoxCmlb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxCmlb.Click
        Dim cDqmc$
        Dim sjk As FileInfo
        Dim c
        Dim dqljdx%
        Dim nSl%
        ' -1 means "no movement" for Timer1_Tick until ShowPicture reads a direction digit.
        nYdcs1 = -1 : nYdcs2 = -1     '初始化图像移动参数
        cYxName = Nothing
        If RadioButtonYy.Checked Then
            CloseYl()
            TextBoxGjc.Enabled = False
        Else
            If ListBoxCmlb.SelectedIndex >= 0 Then
                ButtonJy.Enabled = True
                ButtonFy.Enabled = True
            End If
            ButtonCc.Enabled = True
        End If
        ' Playback is stopped before DelFile deletes the temp files the player may be reading.
        AMPlayer.URL = Nothing : AMPlayer.Enabled = False
        ASFlash.Playing = False : ASFlash.Movie = Nothing
        ASFlash.Visible = False
        ' start stays 1 while the entry is displayed and returns to -1 only when an entry was
        ' shown, so Timer1_Tick keeps running afterwards.
        AppGlobals.start = 1
        nSl = ListBoxCmlb.SelectedIndex
        DelFile()
        AppGlobals.rownumber = nSl
        If AppGlobals.rownumber >= 0 Then
            ShowData()
            ShowPicture()
            playerYx()
            cDqmc = "SJK.db"
            '-----检查开启数据库文件的大小-------
            c = New FileStream(cDqmc, FileMode.Open, FileAccess.Read)
            sjk = New FileInfo(cDqmc)
            dqljdx = sjk.Length
            c.close()
            If dqljdx > 4866064 Or dqljdx < 4866034 Then
                TextBoxGjc.Text = "数据库有错！"
                TextBoxGjc.Enabled = True : ListBoxCmlb.Enabled = False
                TreeView1.Enabled = False
            End If
            AppGlobals.start = -1
        End If
    End Sub

    ''' <summary>
    ''' Cleans up and exits the program. It stops playback, empties and removes the temp directory,
    ''' then deletes the files and the directory at UpTempDirectory. Directory.Delete without
    ''' recursion needs an empty directory, so the files are deleted first.
    ''' </summary>
    Private Sub ButtonTc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTc.Click
        AMPlayer.URL = Nothing : ASFlash.Playing = False
        ASFlash.Movie = Nothing
        DelFile()
        System.IO.Directory.Delete(AppGlobals.TempDirectory)
        Dim directoryInfo As System.IO.DirectoryInfo
        directoryInfo = New System.IO.DirectoryInfo(AppGlobals.UpTempDirectory)

        Dim item As System.IO.FileInfo
        For Each item In directoryInfo.GetFiles
            System.IO.File.Delete(item.FullName)
        Next

        System.IO.Directory.Delete(AppGlobals.UpTempDirectory)
        End
    End Sub

    ''' <summary>
    ''' Closing the window runs the same cleanup and exit as ButtonTc.
    ''' </summary>
    Private Sub ForQcmd_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ButtonTc_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Stores the number typed in TextBoxGjc in the zcmb table. It then rebuilds SJK.db from
    ''' SJK.mdb in a fixed folder by shifting each byte, and moves the result over SJK.db in the
    ''' current directory. Any failure closes the connection and shows the error.
    ''' </summary>
    Private Sub ButtonZc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonZc.Click
        '（Menu）软件注册
        Dim keys As Double
        keys = Val(TextBoxGjc.Text)
        ' Only values from 0 to 200000, as read by Val, proceed.
        If keys < 0 Or keys > 200000 Then Exit Sub
        Try
            AppGlobals.sqlstr = "update zcmb set zcm=@mc "
            Dim cmd As New OleDbCommand(AppGlobals.sqlstr, AppGlobals.mycon)
            ' OleDb binds parameters by position, so this single parameter fills the @mc
            ' placeholder.
            cmd.Parameters.Add("@mc", OleDbType.VarWChar).Value = AppGlobals.ToNumber(TextBoxGjc.Text)
            AppGlobals.mycon.Open()
            cmd.ExecuteNonQuery()
            AppGlobals.mycon.Close()
            TextBoxGjc.Text = " 已注入，请重启。"

            Dim mdbFile$, dbFile$
            Dim flash As FileInfo, bf, fs As FileStream, sbr As BinaryReader, mybr As BinaryWriter, b As Byte
            Dim i%, bde%
            mdbFile = "C:/Program Files/Common Files/Windows Uptemp/SJK.mdb"
            dbFile = "C:/Program Files/Common Files/Windows Uptemp/SJK.db"
            bf = New FileStream(mdbFile, FileMode.Open, FileAccess.Read)
            sbr = New BinaryReader(bf)
            flash = New FileInfo(mdbFile)
            ' The buffer is sized from the file length and filled by one Read.
            Dim byBuffer(flash.Length) As Byte
            sbr.Read(byBuffer, 0, flash.Length)
            sbr.Close()
            bf.close()
            If File.Exists(dbFile) Then
                File.Delete(dbFile)
            End If
            fs = New FileStream(dbFile, FileMode.CreateNew)
            mybr = New BinaryWriter(fs)
            For i = 0 To flash.Length
                b = byBuffer(i)
                bde = b
                ' Each byte is lowered by 60 and wraps below zero by adding 196, so 100 becomes 40
                ' and 10 becomes 206.
                If bde - 60 < 0 Then
                    b = 196 + b
                Else
                    b = b - 60
                End If
                mybr.Write(b)
            Next
            mybr.Close()
            fs.Close()

            ' The rebuilt file replaces SJK.db in the current directory, the same file that
            ' ListBoxCmlb_Click size-checks.
            File.Delete("SJK.db")
            File.Move("C:/Program Files/Common Files/Windows Uptemp/SJK.db", "SJK.db")
        Catch
            AppGlobals.mycon.Close()
            MessageBox.Show(Err.Description, "警告", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the help view. A height under 380 means collapsed, so help.txt is loaded into
    ''' TextBoxCc and the box is expanded to Top 4, Height 380. Otherwise the box is shrunk to Top
    ''' 342, Height 40 and hidden. ButtonCc uses the same height test.
    ''' </summary>
    Private Sub ButtonBc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonBc.Click
        If TextBoxCc.Height < 380 Then
            Dim objReader As New System.IO.StreamReader("help.txt")
            TextBoxCc.Text = objReader.ReadToEnd()
            TextBoxCc.Top = 4 : TextBoxCc.Height = 380
            TextBoxCc.Visible = True
            objReader.Close()
            objReader = Nothing
            TextBoxGjc.Enabled = True
        Else
            TextBoxCc.Height = 40
            TextBoxCc.Top = 342
            TextBoxCc.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Opens a web address through the shell's default handler.
    ''' </summary>
    Private Sub LabelZc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabelZc.Click
        System.Diagnostics.Process.Start("http://www.softreg.com.cn/shareware_view.asp?id=/YOUR-SOFTREG-ID/")

    End Sub

    ''' <summary>
    ''' Lists entries that share the current entry's category and level as prefixes, with
    ''' apostrophes doubled inside the literals. It needs a selected entry, a positive level and a
    ''' non-empty category.
    ''' </summary>
    Private Sub ButtonJy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonJy.Click
        If ListBoxCmlb.SelectedIndex >= 0 Then
            If AppGlobals.ToNumber(LevelCode) > 0 And CategoryCode <> "" Then
                AppGlobals.sqlstr = "select * from CHK where (ZT like '" + Replace(CategoryCode, "'", "''") + "%') and (JB like '" + Replace(LevelCode, "'", "''") + "%' )"
                ExecuteSQL(AppGlobals.sqlstr, "CHK")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps the level to its mirror, 5↔1 and 4↔2; any other level, 3 included, becomes "0". It then
    ''' lists that level in the same category, so level "4" queries JB like '2%'. LevelCode itself
    ''' is overwritten, so repeated presses alternate until another entry is shown.
    ''' </summary>
    Private Sub ButtonFy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFy.Click
        If ListBoxCmlb.SelectedIndex >= 0 Then
            If AppGlobals.ToNumber(LevelCode) > 0 And CategoryCode <> "" Then
                Select Case AppGlobals.ToNumber(LevelCode)
                    Case 5 : LevelCode = "1"
                    Case 4 : LevelCode = "2"
                    Case 2 : LevelCode = "4"
                    Case 1 : LevelCode = "5"
                    Case Else : LevelCode = "0"
                End Select
                AppGlobals.sqlstr = "select * from CHK where (ZT like '" + Replace(CategoryCode, "'", "''") + "%') and (JB like '" + LevelCode + "%' )"
                ExecuteSQL(AppGlobals.sqlstr, "CHK")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens a web address through the shell's default handler.
    ''' </summary>
    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click
        System.Diagnostics.Process.Start("http://www.vocab-author.example")

    End Sub


    ''' <summary>
    ''' Opens the gate for TreeView1_AfterSelect and ListBoxCmlb_SelectedIndexChanged once the user
    ''' has clicked the tree.
    ''' </summary>
    Private Sub TreeView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.Click
        AppGlobals.start = 1
    End Sub

    Private Sub TextBoxGjc_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxGjc.KeyDown
        ' Enter in the keyword box runs the same search as ButtonSs.
        If e.KeyData = Keys.Enter Then ButtonSs_Click(sender, e)
    End Sub

    Private Sub TextBoxGjc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxGjc.Click
        ' Selects the prompt text so typing replaces it.
        TextBoxGjc.SelectAll()
    End Sub


    ''' <summary>
    ''' When the current result has more than 20 rows, this empties CXB and copies every row into
    ''' it. Later tree queries with this option checked then search within that result. It runs on
    ''' both check and uncheck.
    ''' </summary>
    Private Sub RadioButtonJgz_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonJgz.CheckedChanged
        Dim mydatas As Integer, myl As Integer
        Dim sCm$, sCc$, sYm$, sCx$, sZt$, sJb$, sPy$, sCy$, sBj$
        mydatas = AppGlobals.mytable.Rows.Count
        If mydatas > 20 Then
            AppGlobals.sqlstr = "delete from CXB"
            Try
                Dim cmd As New OleDbCommand(AppGlobals.sqlstr, AppGlobals.mycon)
                AppGlobals.mycon.Open()
                cmd.ExecuteNonQuery()
                AppGlobals.mycon.Close()
            Catch ex As Exception
                AppGlobals.mycon.Close()
            End Try
            ' One open connection is reused for all the inserts and closed after the loop.
            AppGlobals.mycon.Open()
            For myl = 0 To (mydatas - 1)
                AppGlobals.myrow = AppGlobals.mytable.Rows(myl)
                sCm = AppGlobals.myrow(0).ToString  '词目
                sCc = AppGlobals.myrow(1).ToString   '出处
                sYm = AppGlobals.myrow(2).ToString  '音码
                sCx = AppGlobals.myrow(3).ToString  '常序
                sBj = AppGlobals.myrow(8).ToString     '音像
                sJb = AppGlobals.myrow(5).ToString   '级别
                sPy = AppGlobals.myrow(6).ToString   '拼音
                sZt = AppGlobals.myrow(4).ToString    '主题
                sCy = AppGlobals.myrow(7).ToString      '词义
                ' The ? placeholders are filled in the order the parameters are added, so the Add
                ' calls must follow the column list from CM through BJ. Row columns 4 and 8 go to
                ' ZT and BJ respectively.
                AppGlobals.sqlstr = "INSERT INTO CXB (CM,CC,YM,CX,ZT,JB,PY,CY,BJ) values(?,?,?,?,?,?,?,?,?)"
                Dim cmd As New OleDbCommand(AppGlobals.sqlstr, AppGlobals.mycon)
                cmd.Parameters.Add("@CM", OleDbType.VarWChar).Value = sCm
                cmd.Parameters.Add("@CC", OleDbType.VarWChar).Value = sCc
                cmd.Parameters.Add("@YM", OleDbType.VarWChar).Value = sYm
                cmd.Parameters.Add("@CX", OleDbType.VarWChar).Value = sCx
                cmd.Parameters.Add("@ZT", OleDbType.VarWChar).Value = sZt
                cmd.Parameters.Add("@JB", OleDbType.VarWChar).Value = sJb
                cmd.Parameters.Add("@PY", OleDbType.VarWChar).Value = sPy
                cmd.Parameters.Add("@CY", OleDbType.VarWChar).Value = sCy
                cmd.Parameters.Add("@BJ", OleDbType.VarWChar).Value = sBj
                Try
                    cmd.ExecuteNonQuery()
                Catch
                    AppGlobals.mycon.Close()
                End Try
            Next myl
            AppGlobals.mycon.Close()
        End If
    End Sub


    ''' <summary>
    ''' Toggles TextBoxCc between the expanded view of the pinyin and source (Top 4, Height 380) and
    ''' a hidden strip 40 high at Top 342.
    ''' </summary>
    Private Sub ButtonCc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCc.Click
        If TextBoxCc.Height < 380 Then
            TextBoxCc.Top = 4 : TextBoxCc.Height = 380
            TextBoxCc.Visible = True : TextBoxGjc.Enabled = True
        Else
            TextBoxCc.Height = 40 : TextBoxCc.Top = 342
            TextBoxCc.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Toggles sound by the label's text, which playerYx also reads. Turning sound on replays the
    ''' current entry's sound from the temp directory.
    ''' </summary>
    Private Sub LabelYx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelYx.Click
        If LabelYx.Text = "音效开" Then
            LabelYx.Text = "音效关"
            LabelYx.ForeColor = Color.Black
            AMPlayer.URL = Nothing
            AMPlayer.Enabled = False
        Else
            LabelYx.Text = "音效开"
            LabelYx.ForeColor = Color.Yellow
            AMPlayer.URL = AppGlobals.TempDirectory & cYxName
            AMPlayer.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Moves each overlay 4 pixels per tick according to its direction digit: 1 left, 4 right, 7
    ''' up, 8 down. Other digits leave it still, and -1 skips it. A box that leaves one edge
    ''' reappears at the opposite edge; moving left past Left = -Width, for example, jumps it to
    ''' nWidth0.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disables itself once start is 1, though this tick still moves the boxes.
        If AppGlobals.start = 1 Then Timer1.Enabled = False
        If nYdcs1 >= 0 Then
            Select Case nYdcs1
                Case 0
                Case 1
                    PictureBoxBj1.Left -= 4   '向左
                    If PictureBoxBj1.Left <= 0 - PictureBoxBj1.Width Then PictureBoxBj1.Left = AppGlobals.nWidth0
                Case 2
                Case 3
                Case 4
                    PictureBoxBj1.Left += 4   '向右
                    If PictureBoxBj1.Left >= AppGlobals.nWidth0 Then PictureBoxBj1.Left = 0 - PictureBoxBj1.Width
                Case 5
                Case 6
                Case 7
                    PictureBoxBj1.Top -= 4   '向上
                    If PictureBoxBj1.Top <= 0 - PictureBoxBj1.Height Then PictureBoxBj1.Top = AppGlobals.nHeight0

                Case 8
                    PictureBoxBj1.Top += 4   '向下
                    ' Downward motion of the first box wraps once its Top reaches LabelCy.Height.
                    If PictureBoxBj1.Top >= LabelCy.Height Then PictureBoxBj1.Top = 0 - PictureBoxBj1.Height

                Case 9
            End Select
        End If
        If nYdcs2 >= 0 Then
            Select Case nYdcs2
                Case 0
                Case 1
                    PictureBoxBj2.Left -= 4
                    If PictureBoxBj2.Left <= 0 - PictureBoxBj2.Width Then PictureBoxBj2.Left = AppGlobals.nWidth0
                Case 2
                Case 3
                Case 4
                    PictureBoxBj2.Left += 4
                    If PictureBoxBj2.Left >= AppGlobals.nWidth0 Then PictureBoxBj2.Left = 0 - PictureBoxBj2.Width
                Case 5
                Case 6
                Case 7
                    PictureBoxBj2.Top -= 4
                    If PictureBoxBj2.Top <= 0 - PictureBoxBj2.Height Then PictureBoxBj2.Top = AppGlobals.nHeight0
                Case 8
                    PictureBoxBj2.Top += 4
                    ' Downward motion of the second box wraps once its Top reaches nHeight0.
                    If PictureBoxBj2.Top >= AppGlobals.nHeight0 Then PictureBoxBj2.Top = 0 - PictureBoxBj2.Height
                Case 9
            End Select

        End If

    End Sub
End Class
