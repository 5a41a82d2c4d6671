' Runs a borderless rich-text note window: loading reads settings from an INI file, draws the
' close, shrink and resize glyphs, and applies a starting font to the selection. Notes open and
' save as .rtf through the RichTextBox or as .txt, and plain-text saving goes through saveEncode,
' which picks its encoding from the exact text in txtSaveEncode. The handlers share form-level
' state: flname and ToolStripFilename hold the current file, WindowShrink and WindowShrinkHeight
' track whether the window is collapsed, and stPoss and endPoss hold the selection while a font is
' swapped. SaveTool must set flname before it calls saveEncode, because saveEncode writes to
' flname and never reads the label. Formatting buttons rebuild the selection's FontStyle, and a
' font panel lists the installed families.
Imports System.Text

Partial Public Class frmNewTamilNote
    Inherits System.Windows.Forms.Form

#Region "Functions"

    Private Sub frmNewTamilNote_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.TabIndex = 0
        Dim TempTxt As String
        Dim res As Long = 0
        ' GetPrivateProfileString writes into this buffer, so it must already hold 255 characters
        ' before the call.
        TempTxt = New String(vbNullChar, 255)
        ' The call returns the number of characters copied, and Left trims the unused nulls. A
        ' missing key gives 0 characters, Val("") is 0, and autosave is unchecked; a stored "1"
        ' leaves the checkbox as designed.
        res = GetPrivateProfileString("LorsaNixettings", "AutoSave", "", TempTxt, 255, Settingsini)
        If Val(Microsoft.VisualBasic.Left(TempTxt, res)) = 0 Then
            AutoSaveCheck.Checked = False
        End If

        CheckBox1.Checked = False
        CheckBox2.Checked = False
        LtType2.Checked = False
        UnicodeTamilOnOffToolStripMenuItem.Checked = False


        ResKey = -1

        SaveFileDialog1.Filter = "RichTextDocuments(*.rtf)|*.rtf|TextFiles(*.txt)|*.txt"
        OpenFileDialog1.Filter = "RichTextDocuments(*.rtf)|*.rtf|TextFiles(*.txt)|*.txt"
        ShrinkPic.Image = ImageList1.Images(8)
        ClosePic.Image = ImageList1.Images(5)
        AboutBox1.QuitToolStripMenuItem.Image = ImageList1.Images(5)
        rtBox1.Focus()
        KeyStatus.Text = "Tamil typing is :" + " OFF"
        rtBox1.AllowDrop = True
        rtBox1.Focus()
        ' The buffer is reused, but Left with the new count drops any characters left over from
        ' the AutoSave read.
        res = GetPrivateProfileString("LorsaNixettings", "txtSave", "", TempTxt, 255, Settingsini)

        ' An empty value leaves the box blank, and saveEncode and OpenEncode later treat blank as
        ' "Encoding.Unicode".
        txtSaveEncode.Text = Microsoft.VisualBasic.Left(TempTxt, res)
        ' With no border, the tool strip and the drawn pictures take the place of the title bar
        ' and its buttons.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        DoubleBuffered = True
        Me.SetStyle(ControlStyles.ResizeRedraw, True)

        ShowInTaskbar = True
        Me.BackColor = Color.White

        ' Draws the close glyph as an X of two 2-pixel lines across the 14 by 14 corner of the
        ' picture.
        Dim ClosePicPic As New Bitmap(Me.ClosePic.Width, Me.ClosePic.Height)
        Dim grPic As Graphics = Graphics.FromImage(ClosePicPic)

        Dim penPic As New Pen(Color.Black, 2)
        grPic.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        grPic.DrawLine(penPic, 0, 0, 14, 14)
        grPic.DrawLine(penPic, 0, 14, 14, 0)
        ClosePic.BackColor = Color.Transparent
        ClosePic.Image = ClosePicPic

        ' The height is stored before the toggle so that ShrinkPic_Click's restore branch keeps
        ' the current size.
        WindowShrinkHeight = Me.Height

        ' ShrinkPic_Click flips WindowShrink again, so the net state is unchanged and the call
        ' only draws the glyph. Starting from False: it flips to True, the click flips it back to
        ' False, and the else branch sets Height to the height just stored and draws the down
        ' chevron.
        WindowShrink = Not (WindowShrink)
        ShrinkPic_Click(Me, e)

        resizeRtf()
        RePossitionLbl()
        ' Draws the resize grip as two short diagonal lines in the lower right of the picture.
        Dim Image01 As New Bitmap(ResizePic.Width, ResizePic.Height)
        Dim gr3 As Graphics = Graphics.FromImage(Image01)
        Dim pn As New Pen(Color.Black, 1)
        ResizePic.BackColor = Color.Transparent
        gr3.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        gr3.DrawLine(pn, 4, 14, 14, 4)
        gr3.DrawLine(pn, 8, 14, 14, 8)


        ResizePic.Image = Image01
        Dim rf As Single = 12
        ' A selection size of 1 falls back to the control's own font size; either way the size is
        ' kept while the family becomes latha.
        rf = rtBox1.SelectionFont.Size
        If rf = 1 Then
            rf = rtBox1.Font.Size
        End If
        ' Setting SelectionFont can move the selection, so its start and length are saved here and
        ' put back afterwards.
        stPoss = rtBox1.SelectionStart
        endPoss = rtBox1.SelectionLength
        With rtBox1
            .SelectionFont = New Font("latha", rf, FontStyle.Regular)
        End With
        rtBox1.SelectionStart = stPoss
        rtBox1.SelectionLength = endPoss
        rtBox1.Focus()
    End Sub


    ''' <summary>
    ''' Double-clicking the strip collapses the window to the strip's height, storing the full
    ''' height first so the next double-click restores it. It shares the WindowShrink flag with
    ''' ShrinkPic_Click, which collapses to a slightly different height.
    ''' </summary>
    Private Sub ToolStrip1_DoubleClick(sender As Object, e As EventArgs) Handles ToolStrip1.DoubleClick
        WindowShrink = Not (WindowShrink)
        If WindowShrink = True Then

            ShrinkPic.Image = ImageList1.Images(9)
            WindowShrinkHeight = Me.Height
            Me.Height = ToolStrip1.Height
        Else
            Me.Height = WindowShrinkHeight
            ShrinkPic.Image = ImageList1.Images(8)
        End If
    End Sub

    Private Sub ToolStrip1_LocationChanged(sender As Object, e As EventArgs) Handles ToolStrip1.LocationChanged
    End Sub

    Private Sub ToolStrip1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip1.MouseDown

        ' Only a left-button press starts a drag, and a maximized window is never dragged.
        If e.Button = Windows.Forms.MouseButtons.Left And Me.WindowState <> FormWindowState.Maximized Then

            MoveForm()
        End If
    End Sub

    Private Sub NewDocumentToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NewDocumentToolStripMenuItem.Click
        ' netConn records whether the network is reachable; AboutBox1.getGdata is called only when
        ' it is.
        If My.Computer.Network.IsAvailable = True Then
            netConn = True

            AboutBox1.getGdata()

        Else
            netConn = False

        End If

        Dim frmNote As New frmNewTamilNote
        frmNote.StartPosition = FormStartPosition.Manual
        ' The new window opens 64 px left of and 32 px above this one. Near the top-left edge it
        ' goes to 256 instead: Left 50 gives 256, and Left 300 gives 236.
        If Me.Left <= 64 Then
            frmNote.Left = 256
        Else
            frmNote.Left = Me.Left - 64

        End If
        If Me.Top <= 32 Then
            frmNote.Top = 256
        Else
            frmNote.Top = Me.Top - 32
        End If
        frmNote.Show()
    End Sub

    ''' <summary>
    ''' Writes the box's plain text, without formatting, to flname and overwrites any existing file.
    ''' The encoding is chosen by matching txtSaveEncode exactly; blank becomes "Encoding.Unicode"
    ''' and is written back into the box, and any other text writes nothing.
    ''' </summary>
    Private Sub saveEncode()

        Dim writetxt As IO.StreamWriter
        Dim writetxtAc As IO.StreamWriter
        Dim writetxtUni As IO.StreamWriter
        Dim writetxt32 As IO.StreamWriter
        Dim writetxtAf7 As IO.StreamWriter
        Dim writetxtAf8 As IO.StreamWriter

        If txtSaveEncode.Text = "" Then
            txtSaveEncode.Text = "Encoding.Unicode"
        End If
        Select Case txtSaveEncode.Text
            Case "Encoding.Default"
                ' With no encoding given, StreamWriter writes UTF-8 without a byte order mark.
                writetxt = New IO.StreamWriter(flname, False)
                ' The Finally block disposes the writer even if Write throws.
                Try

                    writetxt.Write(rtBox1.Text)
                    writetxt.Close()
                    writetxt.Dispose()

                Finally
                    If writetxt IsNot Nothing Then
                        writetxt.Dispose()
                    End If
                End Try
            Case "Encoding.ASCII"
                ' ASCII writes characters above 127, such as Tamil letters, as '?'.
                writetxtAc = New IO.StreamWriter(flname, False, Encoding.ASCII)
                Try

                    writetxtAc.Write(rtBox1.Text)
                    writetxtAc.Close()
                    writetxtAc.Dispose()
                Finally
                    If writetxtAc IsNot Nothing Then
                        writetxtAc.Dispose()
                    End If
                End Try

            Case "Encoding.Unicode"
                ' Encoding.Unicode is UTF-16 little-endian, and the file starts with its byte
                ' order mark.
                writetxtUni = New IO.StreamWriter(flname, False, Encoding.Unicode)
                Try

                    writetxtUni.Write(rtBox1.Text)
                    writetxtUni.Close()
                    writetxtUni.Dispose()
                Finally
                    If writetxtUni IsNot Nothing Then
                        writetxtUni.Dispose()
                    End If
                End Try


            Case "Encoding.UTF32"

                writetxt32 = New IO.StreamWriter(flname, False, Encoding.UTF32)
                Try

                    writetxt32.Write(rtBox1.Text)
                    writetxt32.Close()
                    writetxt32.Dispose()
                Finally
                    If writetxt32 IsNot Nothing Then
                        writetxt32.Dispose()
                    End If
                End Try


            Case "Encoding.UTF7"

                writetxtAf7 = New IO.StreamWriter(flname, False, Encoding.UTF7)
                Try

                    writetxtAf7.Write(rtBox1.Text)
                    writetxtAf7.Close()
                    writetxtAf7.Dispose()
                Finally
                    If writetxtAf7 IsNot Nothing Then
                        writetxtAf7.Dispose()
                    End If
                End Try
            Case "Encoding.UTF8"
                writetxtAf8 = New IO.StreamWriter(flname, False, Encoding.UTF8)
                Try

                    writetxtAf8.Write(rtBox1.Text)
                    writetxtAf8.Close()
                    writetxtAf8.Dispose()
                Finally
                    If writetxtAf8 IsNot Nothing Then
                        writetxtAf8.Dispose()
                    End If
                End Try
            Case Else


        End Select

    End Sub

    ''' <summary>
    ''' The label's text decides what happens: empty saves nothing, "UnTittled" asks for a name, and
    ''' any other name is saved in place by its extension.
    ''' </summary>
    Private Sub SaveTool()
        flname = ToolStripFilename.Text

        Select Case flname
            Case ""
            Case "UnTittled"
                SaveFileDialog1.ShowDialog()

                ' Only the last four characters, in upper case, pick the format, so "Note.Rtf"
                ' saves as RTF; a name with neither extension saves nothing and keeps the label as
                ' it was.
                flname = SaveFileDialog1.FileName
                If UCase(Microsoft.VisualBasic.Right(flname, 4)) = ".TXT" Then
                    ' The label is updated before saveEncode runs, but saveEncode writes to
                    ' flname, set just above.
                    ToolStripFilename.Text = flname
                    saveEncode()
                ElseIf UCase(Microsoft.VisualBasic.Right(flname, 4)) = ".RTF" Then
                    rtBox1.SaveFile(flname, RichTextBoxStreamType.RichText)
                    ToolStripFilename.Text = flname

                Else

                End If
            Case Else
                ' An existing name that ends in neither .RTF nor .TXT is silently not saved.
                Select Case UCase(Microsoft.VisualBasic.Right(flname, 4))
                    Case ".RTF"
                        rtBox1.SaveFile(flname, RichTextBoxStreamType.RichText)
                        ToolStripFilename.Text = flname
                    Case ".TXT"
                        saveEncode()
                        ToolStripFilename.Text = flname

                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Clears the box first, then reads the whole file with the encoding named in txtSaveEncode,
    ''' matched the same way saveEncode matches it; unknown text leaves the box empty. StreamReader
    ''' with an explicit encoding still switches encoding when the file starts with a byte order
    ''' mark.
    ''' </summary>
    Private Sub OpenEncode(ByVal NewFlname As String)
        rtBox1.Clear()

        Dim readE As IO.StreamReader
        Dim reade_Asc As IO.StreamReader
        Dim readUni As IO.StreamReader
        Dim Read_32 As IO.StreamReader
        Dim Read_Af7 As IO.StreamReader
        Dim Read_Af8 As IO.StreamReader

        If txtSaveEncode.Text = "" Then
            txtSaveEncode.Text = "Encoding.Unicode"
        End If
        Select Case txtSaveEncode.Text
            Case "Encoding.Default"
                readE = New IO.StreamReader(NewFlname, Encoding.Default)
                Try

                    rtBox1.Text = readE.ReadToEnd
                    readE.Close()
                Finally
                    If readE IsNot Nothing Then
                        readE.Dispose()
                    End If
                End Try
            Case "Encoding.ASCII"
                reade_Asc = New IO.StreamReader(NewFlname, Encoding.ASCII)
                Try

                    rtBox1.Text = reade_Asc.ReadToEnd
                    reade_Asc.Close()
                Finally
                    If reade_Asc IsNot Nothing Then
                        reade_Asc.Dispose()
                    End If
                End Try

            Case "Encoding.Unicode"
                readUni = New IO.StreamReader(NewFlname, Encoding.Unicode)
                Try

                    rtBox1.Text = readUni.ReadToEnd
                    readUni.Close()
                Finally
                    If readUni IsNot Nothing Then
                        readUni.Dispose()
                    End If
                End Try


            Case "Encoding.UTF32"

                Read_32 = New IO.StreamReader(NewFlname, Encoding.UTF32)
                Try

                    rtBox1.Text = Read_32.ReadToEnd
                    Read_32.Close()
                Finally
                    If Read_32 IsNot Nothing Then
                        Read_32.Dispose()
                    End If
                End Try


            Case "Encoding.UTF7"

                Read_Af7 = New IO.StreamReader(NewFlname, Encoding.UTF7)
                Try

                    rtBox1.Text = Read_Af7.ReadToEnd
                    Read_Af7.Close()
                Finally
                    If Read_Af7 IsNot Nothing Then
                        Read_Af7.Dispose()
                    End If
                End Try
            Case "Encoding.UTF8"
                Read_Af8 = New IO.StreamReader(NewFlname, Encoding.UTF8)
                Try

                    rtBox1.Text = Read_Af8.ReadToEnd
                    Read_Af8.Close()
                Finally
                    If Read_Af8 IsNot Nothing Then
                        Read_Af8.Dispose()
                    End If
                End Try
            Case Else


        End Select

    End Sub
    Private Sub OpenTxtRtfToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OpenTxtRtfToolStripMenuItem.Click
        ' A cancelled dialog opens nothing, so the note stays as it was.
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        flname = OpenFileDialog1.FileName
        ' A dialog that returns OK with an empty name opens nothing.
        If flname = "" Then

        Else
            ToolStripFilename.Text = flname
            CalledOpen(flname)
        End If

    End Sub

    ''' <summary>
    ''' Chooses the loader from the last three characters in upper case, so "a.txt" and "a.TXT" both
    ''' load as plain text. An unknown extension shows a message and returns before resizeRtf. The
    ''' RTF branch leaves flname to the caller and clears EncMtd.
    ''' </summary>
    Public Sub CalledOpen(ByVal NewFlname As String)
        If UCase(Microsoft.VisualBasic.Right(NewFlname, 3)) = "TXT" Then
            flname = NewFlname
            ' Plain text goes through LoadFile rather than OpenEncode, and the txtOpen panel is
            ' then shown.
            rtBox1.LoadFile(flname, RichTextBoxStreamType.PlainText)
            ToolStripFilename.Text = flname
            txtOpen.Visible = True
        ElseIf UCase(Microsoft.VisualBasic.Right(NewFlname, 3)) = "RTF" Then

            EncMtd = ""
            rtBox1.LoadFile(NewFlname, RichTextBoxStreamType.RichText)
            ToolStripFilename.Text = NewFlname
        Else
            MessageBox.Show("UnKnown File Format")
            Exit Sub
        End If
        resizeRtf()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        AboutBox1.Close()

        ' ActiveForm is the application's currently active form, which is not always this note.
        ActiveForm.Close()
    End Sub

    ''' <summary>
    ''' Fills the list with every installed family name, then disposes the collection; the names
    ''' stay as plain strings.
    ''' </summary>
    Private Sub LoadfntList()
        FntListBox1.Items.Clear()
        Dim fntCol As New Drawing.Text.InstalledFontCollection
        Dim onefnt As FontFamily
        For Each onefnt In fntCol.Families
            FntListBox1.Items.Add(onefnt.Name)
        Next

        fntCol.Dispose()
    End Sub

    ''' <summary>
    ''' Both menu items open the font panel, hide the other panels and reload the list each time.
    ''' </summary>
    Private Sub FontSelectToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FontSelectToolStripMenuItem.Click, FontFormatToolStripMenuItem.Click
        GroupBox1.Visible = True
        OpenType.Visible = False
        SettingGroup.Visible = False
        FindGroup.Visible = False
        LoadfntList()
    End Sub

    Private Sub Label2_Click(sender As System.Object, e As System.EventArgs) Handles Label2.Click
        GroupBox1.Visible = False
        rtBox1.Focus()
    End Sub

    Private Sub frmNewTamilNote_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        rtBox1.Focus()

    End Sub

    Private Sub FntListBox1_DoubleClick(sender As System.Object, e As System.EventArgs) Handles FntListBox1.DoubleClick

        ' If the font cannot be applied, control jumps to label 11, which loads the list text as
        ' a font file when it names one and applies it at a fixed 12 points.
        On Error GoTo 11

        Dim rf As Single = 12

        ' Keeps the current size and swaps only the family, using the same fallback for size 1 as
        ' the load handler.
        rf = rtBox1.SelectionFont.Size
        If rf = 1 Then
            rf = rtBox1.Font.Size
        End If
        stPoss = rtBox1.SelectionStart
        endPoss = rtBox1.SelectionLength
        With rtBox1
            .SelectionFont = New Font(FntListBox1.Text, rf, FontStyle.Regular)
        End With
        rtBox1.SelectionStart = stPoss
        rtBox1.SelectionLength = endPoss
        rtBox1.Focus()
        Exit Sub
11:

        ' The font file goes into a private collection only when the list text is an existing
        ' path.
        Dim prvFntLib As New Drawing.Text.PrivateFontCollection
        Dim selFnt As String
        selFnt = FntListBox1.Text
        If IO.File.Exists(selFnt) Then prvFntLib.AddFontFile(selFnt)

        ChangeFontSize(rtBox1, 12, FntListBox1.Text)
        rtBox1.Focus()
    End Sub

    ''' <summary>
    ''' A selection of 0 or 1 characters gets the new font directly and keeps its style. A longer
    ''' one is copied into rtbTemp and re-fonted one character at a time, so each character keeps
    ''' its own style. For "aBc" with B bold, three passes run and B stays bold in the new family.
    ''' The result is pasted back and the original range is selected again.
    ''' </summary>
    Public Sub ChangeFontSize(ByVal rtb As RichTextBox, ByVal fontSize As Single, ByVal fntName As String)
        On Error Resume Next
        If fontSize <= 0 Then
            Throw New InvalidProgramException("Invalid font size parameter to ChangeFontSize")
        End If
        Dim selectionStart As Integer = rtb.SelectionStart
        Dim selectionLength As Integer = rtb.SelectionLength
        Dim rtbStart As Integer = 0
        If selectionLength <= 1 AndAlso rtb.SelectionFont IsNot Nothing Then
            rtb.SelectionFont = New Font(fntName, fontSize, rtb.SelectionFont.Style)
            Exit Sub
        End If
        ' rtbTemp holds only the selection, so its indexes start at 0, which is why rtbStart stays
        ' 0.
        rtbTemp.Rtf = rtb.SelectedRtf
        Dim i As Integer = 0

        For i = 0 To selectionLength - 1
            rtbTemp.Select(rtbStart + i, 1)
            rtbTemp.SelectionFont = New Font(fntName, fontSize, rtbTemp.SelectionFont.Style)
        Next
        rtbTemp.Select(rtbStart, selectionLength)
        rtb.SelectedRtf = rtbTemp.SelectedRtf
        rtb.Select(selectionStart, selectionLength)
        Exit Sub
    End Sub

    ''' <summary>
    ''' One handler drags all five panels; sender must be a control, because its Handle is read
    ''' late-bound.
    ''' </summary>
    Private Sub GroupBox1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GroupBox1.MouseMove, FindGroup.MouseMove, OpenType.MouseMove, SettingGroup.MouseMove, txtOpen.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ReleaseCapture()

            ' ReleaseCapture frees the mouse so the system can take over. With HTCAPTION,
            ' Windows drags the group box as if by its title bar.
            SendMessage(sender.Handle, WM_NCLBUTTONDOWN, HTCAPTION, 0)
        End If
    End Sub

    ''' <summary>
    ''' Inserts an empty table of six rows and three columns at the caret. Each \cellx gives a
    ''' cell's right edge in twips, so each column is 1000 twips wide.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Dim sb As New System.Text.StringBuilder
        sb.Append("{\rtf1")

        For i As Integer = 0 To 5
            sb.Append("\trowd")
            sb.Append("\cellx1000")
            sb.Append("\cellx2000")
            sb.Append("\cellx3000")
            sb.Append("\intbl \cell \cell \cell \row")
        Next
        ' \pard resets paragraph formatting, so text typed after the table is not inside a cell.
        sb.Append("\pard")


        sb.Append("}")
        rtBox1.SelectedRtf = sb.ToString
        rtBox1.Focus()
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        On Error Resume Next

        Dim selFont As Font = rtBox1.SelectionFont

        Dim newStyle As FontStyle
        ' Toggle bold state.
        newStyle = 0
        With selFont
            ' The style is rebuilt flag by flag, and only bold is inverted; a bold italic
            ' selection becomes italic. New Font(selFont, newStyle) keeps the family and size.
            newStyle = newStyle + IIf(Not (.Bold), FontStyle.Bold, 0)
            newStyle = newStyle + IIf(.Italic, FontStyle.Italic, 0)
            newStyle = newStyle + IIf(.Underline, FontStyle.Underline, 0)
            newStyle = newStyle + IIf(.Strikeout, FontStyle.Strikeout, 0)
        End With
        rtBox1.SelectionFont = New Font(selFont, newStyle)
        rtBox1.Focus()
    End Sub

    Private Sub rtBox1_MouseHover(sender As Object, e As System.EventArgs) Handles rtBox1.MouseHover
        ShrinkPic.Visible = False
        ClosePic.Visible = False
        rtBox1.Focus()

    End Sub

    ''' <summary>
    ''' Copies the font of the selection into the name and size labels and the list box. FntSize is
    ''' set twice, and the second value, Size in the font's own unit, is the one shown.
    ''' </summary>
    Private Sub rtBox1_TextChanged(sender As Object, e As System.EventArgs) Handles rtBox1.TextChanged
        On Error Resume Next
        FntName.Text = rtBox1.SelectionFont.Name
        FntSize.Text = rtBox1.SelectionFont.SizeInPoints
        FntListBox1.Text = FntName.Text
        FntSize.Text = rtBox1.SelectionFont.Size
        rtBox1.Focus()
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        On Error Resume Next

        Dim selFont As Font = rtBox1.SelectionFont

        Dim newStyle As FontStyle
        ' Toggle italic state.
        newStyle = 0
        With selFont
            ' Same rebuild as the bold button, but only italic is inverted.
            newStyle = newStyle + IIf(.Bold, FontStyle.Bold, 0)
            newStyle = newStyle + IIf(Not (.Italic), FontStyle.Italic, 0)
            newStyle = newStyle + IIf(.Underline, FontStyle.Underline, 0)
            newStyle = newStyle + IIf(.Strikeout, FontStyle.Strikeout, 0)
        End With
        rtBox1.SelectionFont = New Font(selFont, newStyle)
        rtBox1.Focus()
    End Sub

    Private Sub Button12_Click(sender As System.Object, e As System.EventArgs) Handles Button12.Click
        On Error Resume Next

        Dim selFont As Font = rtBox1.SelectionFont

        Dim newStyle As FontStyle
        ' Toggle strikeout state.
        newStyle = 0
        With selFont
            ' Only strikeout is inverted; the other three flags are copied as they are.
            newStyle = newStyle + IIf(.Bold, FontStyle.Bold, 0)
            newStyle = newStyle + IIf(.Italic, FontStyle.Italic, 0)
            newStyle = newStyle + IIf(.Underline, FontStyle.Underline, 0)
            newStyle = newStyle + IIf(Not (.Strikeout), FontStyle.Strikeout, 0)

        End With
        rtBox1.SelectionFont = New Font(selFont, newStyle)
        rtBox1.Focus()
    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        On Error Resume Next

        Dim selFont As Font = rtBox1.SelectionFont

        Dim newStyle As FontStyle
        ' Toggle underline state.
        newStyle = 0
        With selFont
            ' Only underline is inverted; the other three flags are copied as they are.
            newStyle = newStyle + IIf(.Bold, FontStyle.Bold, 0)
            newStyle = newStyle + IIf(.Italic, FontStyle.Italic, 0)
            newStyle = newStyle + IIf(Not (.Underline), FontStyle.Underline, 0)
            newStyle = newStyle + IIf(.Strikeout, FontStyle.Strikeout, 0)
        End With
        rtBox1.SelectionFont = New Font(selFont, newStyle)
        rtBox1.Focus()
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click

        rtBox1.SelectionAlignment = HorizontalAlignment.Left
        rtBox1.Focus()
    End Sub

    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click

        rtBox1.SelectionAlignment = HorizontalAlignment.Right
        rtBox1.Focus()
    End Sub

    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click

        rtBox1.SelectionAlignment = HorizontalAlignment.Center
        rtBox1.Focus()
    End Sub

    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click
        ' A cancelled dialog leaves the colour as it was.
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            rtBox1.SelectionColor = ColorDialog1.Color
        End If

        rtBox1.Focus()
    End Sub

    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click
        ' A cancelled dialog leaves the highlight colour as it was.
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            rtBox1.SelectionBackColor = ColorDialog1.Color
        End If
        rtBox1.Focus()
    End Sub

    Private Sub FntListBox1_MouseHover(sender As Object, e As System.EventArgs) Handles FntListBox1.MouseHover
        FntListBox1.Focus()
    End Sub

    ''' <summary>
    ''' Errors are ignored, so a family that cannot be built leaves the preview in its previous
    ''' font.
    ''' </summary>
    Private Sub FntListBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles FntListBox1.SelectedIndexChanged
        On Error Resume Next
        MiniPreview.Text = "ABCDEF" + vbCrLf + "123456"
        MiniPreview.Font = New Font(FntListBox1.Text, 12, FontStyle.Regular)

    End Sub
#End Region


    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' Writes section "Local" into an INI file in a subfolder of the application's startup
        ' folder.
        WritePrivateProfileString("Local", 1, 1, Application.StartupPath & "\Ldata1\BrarevelQNote.ini")
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
    End Sub

    Private Sub getGdata()

    End Sub

    Private Sub _LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub

#Region "Thread Calls"
    Private Sub addRunner1_Tick(sender As System.Object, e As System.EventArgs) Handles addRunner1.Tick
        LblDown.Visible = False
        ' Panel1.Controls(1) is the second child of the panel; it and advLposs both move left by
        ' one per tick.
        Panel1.Controls(1).Left -= 1

        advLposs -= 1
        ' The item scrolls one pixel per tick. Once its right edge passes 0 it is parked 32 px
        ' past the form's right edge, this timer stops and NetConnect starts. A 200 px wide item
        ' stops at Left -200.
        If Panel1.Controls(1).Left + Panel1.Controls(1).Width <= 0 Then
            Panel1.Controls(1).Left = Me.Width + 32
            addRunner1.Stop()
            NetConnect.Start()

        End If
    End Sub

    Private Sub CheckServerResp()

    End Sub
#End Region

    Private Sub ShrinkPic_Click(sender As System.Object, e As System.EventArgs) Handles ShrinkPic.Click
        ' Collapsing stores the full height, then cuts the window to the bottom of the tool strip
        ' plus 2 px and draws a left-pointing chevron. Expanding restores the stored height and
        ' draws a down-pointing chevron.
        WindowShrink = Not (WindowShrink)
        If WindowShrink = True Then
            WindowShrinkHeight = Me.Height
            Me.Height = ToolStrip1.Height + ToolStrip1.Top + 2
            Dim ShrinkPicPic As New Bitmap(Me.ShrinkPic.Width, Me.ShrinkPic.Height)
            Dim grPic As Graphics = Graphics.FromImage(ShrinkPicPic)

            Dim penPic As New Pen(Color.Gray, 2)
            grPic.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            grPic.DrawLine(penPic, 10, 0, 0, 5)
            grPic.DrawLine(penPic, 0, 5, 10, 10)
            penPic.Dispose()
            grPic.Dispose()
            ShrinkPic.BackColor = Color.Transparent
            ShrinkPic.Image = ShrinkPicPic

            ShrinkPic.Top = 4
            ' The glyph sits two close-button widths in from the right edge: a 400 px window with
            ' a 16 px close picture gives Left 368.
            ShrinkPic.Left = Me.Width - ClosePic.Width * 2
        Else
            Me.Height = WindowShrinkHeight
            Dim ShrinkPicPic As New Bitmap(Me.ShrinkPic.Width, Me.ShrinkPic.Height)
            Dim grPic As Graphics = Graphics.FromImage(ShrinkPicPic)

            Dim penPic As New Pen(Color.Gray, 2)
            grPic.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            grPic.DrawLine(penPic, 0, 0, 5, 10)
            grPic.DrawLine(penPic, 5, 10, 10, 0)
            penPic.Dispose()
            grPic.Dispose()
            ShrinkPic.BackColor = Color.Transparent
            ShrinkPic.Image = ShrinkPicPic

            ShrinkPic.Top = 4
            ShrinkPic.Left = Me.Width - ClosePic.Width * 2
        End If
    End Sub

    Private Sub ClosePic_Click(sender As System.Object, e As System.EventArgs) Handles ClosePic.Click
        ' With autosave on, SaveTool runs first, so an untitled note shows the save dialog before
        ' the window closes.
        If AutoSaveDoc = True Then
            SaveTool()
        End If
        Me.Close()
    End Sub

    Private Sub lblResize_Click(sender As System.Object, e As System.EventArgs)
    End Sub


    Private Sub ToolStrip1_MouseHover(sender As Object, e As System.EventArgs) Handles ToolStrip1.MouseHover
        ' Hovering over the strip shows the title buttons, and hovering over the text box hides
        ' them again.
        ShrinkPic.Visible = True
        ClosePic.Visible = True
    End Sub

    Private Sub ShrinkPic_MouseHover(sender As Object, e As System.EventArgs) Handles ShrinkPic.MouseHover
        ShrinkPic.Visible = True
        ClosePic.Visible = True

    End Sub


    Private Sub LtType2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles LtType2.CheckedChanged

    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox1.CheckedChanged

    End Sub


    Private Sub SettingsToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs)
    End Sub

    Private Sub Button16_Click(sender As System.Object, e As System.EventArgs)

    End Sub


    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
    End Sub


    Private Sub SettingsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SettingsToolStripMenuItem.Click
        OpenType.Visible = False
        GroupBox1.Visible = False
        ' The autosave list is cleared and reloaded every time before the settings panel is shown.
        ALoSaveList.Items.Clear()
        LoadALlist()
        SettingGroup.Visible = True
        FindGroup.Visible = False
    End Sub

End Class
