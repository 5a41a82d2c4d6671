' Handles a note window built around the rich text box rtBox1. It draws its own one-pixel gray
' frame, lets the user move the form by dragging its surface or the filename label, resizes it
' from the ResizePic grip, and lays the controls out again after each resize. resizeRtf sizes the
' text box, then relies on RePossitionLbl to place the grip, bottom panel and picture buttons
' before FFlbl is placed against the grip. While CheckBox1 is ticked, rtBox1_KeyDown turns numpad
' keys into Tamil numeral characters. Clicks and arrow keys copy the caret's font into the font
' boxes, and dropped image files are pasted in through the clipboard.
Partial Public Class frmNewTamilNote
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clicking Label1 closes the form, so it acts as a close button.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        Me.Close()

    End Sub
    ''' <summary>
    ''' Paints a gray line one pixel wide along each edge of the client area, using the four edge
    ''' rectangles below; each repaint also moves focus back into rtBox1.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        e.Graphics.FillRectangle(Brushes.Gray, lTop)
        e.Graphics.FillRectangle(Brushes.Gray, lLeft)
        e.Graphics.FillRectangle(Brushes.Gray, lRight)
        e.Graphics.FillRectangle(Brushes.Gray, lBottom)
        rtBox1.Focus()
    End Sub
    ''' <summary>
    ''' The edge rectangles are computed from ClientSize on every call, so they follow resizes; for
    ''' a 300 by 200 client area the bottom line is (0, 199, 300, 1) and the right line is (299, 0,
    ''' 1, 200).
    ''' </summary>
    Function lTop() As Rectangle
        Return New Rectangle(0, 0, Me.ClientSize.Width, 1)
    End Function
    Function lLeft() As Rectangle
        Return New Rectangle(0, 0, 1, Me.ClientSize.Height)
    End Function
    Function lBottom() As Rectangle
        Return New Rectangle(0, Me.ClientSize.Height - 1, Me.ClientSize.Width, 1)
    End Function
    Function lRight() As Rectangle
        Return New Rectangle(Me.ClientSize.Width - 1, 0, 1, Me.ClientSize.Height)
    End Function
    ''' <summary>
    ''' The corner functions return the single pixel at each corner of the client area, on the same
    ''' coordinates as the edge lines.
    ''' </summary>
    Function TopLeft() As Rectangle
        Return New Rectangle(0, 0, 1, 1)
    End Function
    Function TopRight() As Rectangle
        Return New Rectangle(Me.ClientSize.Width - 1, 0, 1, 1)
    End Function
    Function BottomLeft() As Rectangle
        Return New Rectangle(0, Me.ClientSize.Height - 1, 1, 1)
    End Function
    Function BottomRight() As Rectangle
        Return New Rectangle(Me.ClientSize.Width - 1, Me.ClientSize.Height - 1, 1, 1)
    End Function

    ''' <summary>
    ''' While the left button is held over the grip, mouse capture is released and a non-client
    ''' left-button-down with the bottom-right hit-test code is sent to the form, so Windows runs
    ''' its own resize drag from that corner.
    ''' </summary>
    Private Sub ResizePic_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ResizePic.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ReleaseCapture()
            SendMessage(Me.Handle, WM_NCLBUTTONDOWN, HTBOTTOMRIGHT, 0)
        End If
    End Sub
    'Alternative to standard form border
    ''' <summary>
    ''' These are Win32 hit-test codes, passed as wParam with WM_NCLBUTTONDOWN (161).
    ''' </summary>
    Private Const HTBOTTOMRIGHT As Integer = 17
    Private Const HTTOP As Integer = 12

    Private Sub frmNewTamilNote_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub
    Private Sub ToolStripFilename_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripFilename.DoubleClick
    End Sub
    ''' <summary>
    ''' A left press on the filename label moves the form through MoveForm; a maximized window stays
    ''' where it is.
    ''' </summary>
    Private Sub ToolStripFilename_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripFilename.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left And WindowState <> FormWindowState.Maximized Then
            MoveForm()
        End If
    End Sub
    ''' <summary>
    ''' A left press on the form's own surface moves the form in the same way.
    ''' </summary>
    Private Sub frmNewTamilNote_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left And WindowState <> FormWindowState.Maximized Then
            MoveForm()
        End If
    End Sub
    ''' <summary>
    ''' After a user resize ends, the layout is redone unless WindowShrink is True, in which case
    ''' the controls keep their positions.
    ''' </summary>
    Private Sub frmNewTamilNote_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd

        If WindowShrink = True Then
        Else
            'rt-Autoresize for workaround
            resizeRtf()
            RePossitionLbl()

        End If
    End Sub
    ''' <summary>
    ''' Enforces a minimum size, then fits rtBox1 between the tool strip and the grip; with a
    ''' 25-pixel tool strip and a 16-pixel grip, a 400-high form gives rtBox1 a top of 29 and a
    ''' height of 400 - 29 - 16 - 8 = 347.
    ''' </summary>
    Sub resizeRtf()
        ' Width is kept at no less than the tool strip width plus 50, and height at no less than
        ' four tool strip heights (100 for a 25-pixel strip).
        If Me.Width <= ToolStrip1.Width + 50 Then
            Me.Width = ToolStrip1.Width + 50
        End If
        If Me.Height <= ToolStrip1.Height * 4 Then
            Me.Height = ToolStrip1.Height * 4
        End If
        rtBox1.Top = ToolStrip1.Height + 4
        rtBox1.Left = 2
        rtBox1.Height = Me.Height - rtBox1.Top - ResizePic.Height - (ResizePic.Height / 2)
        rtBox1.Width = Me.Width - 4
        ' RePossitionLbl must run before FFlbl is placed, because FFlbl's position is taken from
        ' ResizePic's new Left and Top.
        RePossitionLbl()
        FFlbl.Left = ResizePic.Left - ResizePic.Width - (ResizePic.Width / 4)
        FFlbl.Top = ResizePic.Top - (ResizePic.Height / 4)
    End Sub

    ''' <summary>
    ''' Pins the grip to the bottom-right corner, stretches Panel1 along the bottom up to the grip,
    ''' and puts ClosePic at the right edge with ShrinkPic one ClosePic width to its left; every
    ''' position comes from the outer Width and Height.
    ''' </summary>
    Sub RePossitionLbl()
        With ResizePic
            .Top = Me.Height - .Height - 3
            .Left = Me.Width - .Width - 4
            .Visible = True
        End With
        With Panel1
            .Left = 3
            .Top =
             Me.Height - Panel1.Height - 5
            .Width = Me.Width - ResizePic.Width
        End With
        ShrinkPic.Visible = True
        ClosePic.Visible = True
        ClosePic.Left = Me.Width - ClosePic.Width
        ShrinkPic.Left = Me.Width - (ClosePic.Width * 2)
    End Sub

    Private Sub rtBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtBox1.Click
        ' SelectionFont is Nothing when the selection mixes fonts, so the reads below fail, are
        ' skipped, and the boxes keep their previous text.
        On Error Resume Next
        FntName.Text = rtBox1.SelectionFont.Name
        FntListBox1.Text = rtBox1.SelectionFont.Name
        FntSize.Text = rtBox1.SelectionFont.Size
    End Sub

    Private Sub rtBox1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles rtBox1.DragDrop
        ' Only the first dropped file is used. A file that is not a readable image is passed
        ' over and the note stays as it was.
        Dim a As Image
        Try
            a = Image.FromFile(CType(e.Data.GetData(DataFormats.FileDrop), Array).GetValue(0).ToString)
        Catch ex As Exception
            Exit Sub
        End Try
        ' A copy of the image goes through the clipboard so Paste can embed it, which replaces
        ' whatever the clipboard held. Disposing the loaded image releases the file.
        System.Windows.Forms.Clipboard.SetImage(New Bitmap(a))
        a.Dispose()
        ' The image is pasted at the very start of the note, not at the drop point.
        rtBox1.SelectionStart = 0
        rtBox1.Paste()

        ' Reached only after a successful paste; a failed load exits earlier and leaves
        ' MouseIsDown untouched.
        MouseIsDown = False
    End Sub

    Private Sub rtBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles rtBox1.DragEnter
        ' Only file drops get the Copy effect; any other data gets None, so the drop is refused
        ' and rtBox1_DragDrop never runs.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub rtBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtBox1.GotFocus
    End Sub
    'Monitoring keys

    Private Sub rtBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rtBox1.KeyDown

        ' Errors from a Nothing SelectionFont, whether here or inside readRtf, are skipped, and
        ' execution continues with the next statement of this handler.
        On Error Resume Next

        ' ShiftKey is set afresh on every key down, 1 while Shift is held and 0 otherwise, and the
        ' numpad branches read it.
        If e.Shift = True Then
            ShiftKey = 1
        Else
            ShiftKey = 0
        End If

        Select Case e.Alt

            Case True

                Select Case e.KeyCode


                    ' Alt with one of the top-row keys 1 to 3 clears the other two mode boxes but
                    ' never ticks its own.
                    Case Keys.D1
                        CheckBox2.Checked = False
                        LtType2.Checked = False
                    Case Keys.D2
                        CheckBox1.Checked = False

                        LtType2.Checked = False
                    Case Keys.D3
                        CheckBox1.Checked = False
                        CheckBox2.Checked = False


                End Select
        End Select
        ' While CheckBox1 is ticked, numpad digits become Tamil numerals. VB cases do not fall
        ' through, so the empty navigation-key cases, which the numpad sends with Num Lock off,
        ' leave those keys to act normally; only PageUp, numpad 9 without Num Lock, inserts a
        ' character.
        Select Case CheckBox1.Checked
            Case True
                Select Case e.KeyCode

                    Case Keys.Insert


                    Case Keys.End


                    Case Keys.Down


                    Case Keys.PageDown

                    Case Keys.Left

                    Case Keys.Clear

                    Case Keys.Right

                    Case Keys.Home


                    Case Keys.Up


                    Case Keys.PageUp
                        rtBox1.SelectedText = "௹"
                        ' SuppressKeyPress stops the key from also being typed, so only the
                        ' inserted character appears.
                        e.SuppressKeyPress = True

                    Case Keys.NumPad0
                        ' SelectedText inserts at the caret and replaces any selection.
                        rtBox1.SelectedText = "௦"
                        e.SuppressKeyPress = True
                    Case Keys.NumPad1
                        rtBox1.SelectedText = "௧"
                        e.SuppressKeyPress = True
                    Case Keys.NumPad2
                        ' With Shift held, numpad 2 and 3 insert a different character instead of
                        ' the digit.
                        If ShiftKey = 1 Then
                            rtBox1.SelectedText = "௲"
                            e.SuppressKeyPress = True
                        Else
                            rtBox1.SelectedText = "௨"
                            e.SuppressKeyPress = True
                        End If
                    Case Keys.NumPad3
                        If ShiftKey = 1 Then
                            rtBox1.SelectedText = "௳"
                            e.SuppressKeyPress = True
                        Else
                            rtBox1.SelectedText = "௩"
                            e.SuppressKeyPress = True
                        End If

                    Case Keys.NumPad4
                        rtBox1.SelectedText = "௪"
                        e.SuppressKeyPress = True

                    Case Keys.NumPad5
                        rtBox1.SelectedText = "௫"
                        e.SuppressKeyPress = True

                    Case Keys.NumPad6
                        rtBox1.SelectedText = "௬"
                        e.SuppressKeyPress = True

                    Case Keys.NumPad7
                        rtBox1.SelectedText = "௭"
                        e.SuppressKeyPress = True

                    Case Keys.NumPad8
                        rtBox1.SelectedText = "௮"
                        e.SuppressKeyPress = True

                    Case Keys.NumPad9
                        rtBox1.SelectedText = "௯"
                        e.SuppressKeyPress = True

                End Select

            Case False

        End Select
        ' Runs in every mode; the arrow keys refresh the font boxes. KeyDown fires before the
        ' caret moves, so the font shown is the one at the caret's old position.
        Select Case e.KeyCode
            Case Keys.Back
                ResKey = -1


            Case Keys.Left
                FntName.Text = rtBox1.SelectionFont.Name
                readRtf()

            Case Keys.Up
                FntName.Text = rtBox1.SelectionFont.Name
                readRtf()
            Case Keys.Right
                FntName.Text = rtBox1.SelectionFont.Name
                readRtf()
            Case Keys.Down
                FntName.Text = rtBox1.SelectionFont.Name
                readRtf()
        End Select
        ' Each key down writes the shift state and key value into TextBox1.
        TextBox1.Text = "ShiftKey : " & ShiftKey & "KeyValue : " & e.KeyValue & "KeyCode : " & e.KeyValue


    End Sub

    'Read current rtf configurations
    Private Sub readRtf()
        ' Shows the caret's font name and size. It has no error handler of its own, so a Nothing
        ' SelectionFont raises an error in the calling handler.
        FntName.Text = rtBox1.SelectionFont.Name
        FntSize.Text = rtBox1.SelectionFont.SizeInPoints
        FntListBox1.Text = FntName.Text

    End Sub

End Class
