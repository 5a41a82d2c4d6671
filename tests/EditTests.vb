''' <summary>
''' Drives a live note window through its menu items, buttons and raised events, and checks the
''' editing results: undo, cut and paste, the word wrap and topmost toggles, font style buttons,
''' font list double-click, file drops, the about box and shrinking. Each test opens its own window
''' with Note.Open, which writes the default settings into a fresh temporary folder, and disposes
''' the window when its Using block ends. Events are fired either with PerformClick or through
''' Note.Raise, which calls the control's protected On... method.
''' </summary>
Public Class EditTests
    <Fact>
    Public Sub UndoAfterTypingRestoresTheText()
        Using f As frmNewTamilNote = Note.Open()
            f.rtBox1.Text = "abc"
            f.rtBox1.Select(3, 0)
            ' The insertion at the end is the step being undone, so the assert expects exactly the
            ' text that was set before it.
            f.rtBox1.SelectedText = "def"
            f.UndoToolStripMenuItem.PerformClick()
            Assert.Equal("abc", f.rtBox1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CutThenPasteMovesTheSelection()
        Using f As frmNewTamilNote = Note.Open()
            f.rtBox1.Text = "one two"
            f.rtBox1.Select(0, 4)
            f.CmnuCutToolStripMenuItem.PerformClick()
            ' Cutting the four characters "one " from "one two" leaves "two". Pasting at index 3
            ' appends them with their space, and TrimEnd reduces "twoone " to "twoone".
            Assert.Equal("two", f.rtBox1.Text)
            f.rtBox1.Select(3, 0)
            f.CmnuPasteToolStripMenuItem.PerformClick()
            Assert.Equal("twoone", f.rtBox1.Text.TrimEnd())
        End Using
    End Sub

    <Fact>
    Public Sub WordWrapAndTopMostToggleAndTickTheirItems()
        Using f As frmNewTamilNote = Note.Open()
            ' The asserts after one click imply that word wrap starts on and topmost starts off,
            ' so topmost takes a second click to clear.
            f.WrapTextOnOffToolStripMenuItem.PerformClick()
            Assert.False(f.rtBox1.WordWrap)
            Assert.False(f.WrapTextOnOffToolStripMenuItem.Checked)
            f.WindowTopMostOnOffToolStripMenuItem.PerformClick()
            Assert.True(f.TopMost)
            Assert.True(f.WindowTopMostOnOffToolStripMenuItem.Checked)
            f.WindowTopMostOnOffToolStripMenuItem.PerformClick()
            Assert.False(f.TopMost)
        End Using
    End Sub

    <Fact>
    Public Sub StyleButtonsToggleOneStyleAndKeepTheOthers()
        Using f As frmNewTamilNote = Note.Open()
            f.rtBox1.Text = "styled"
            f.FontFormatToolStripMenuItem.PerformClick()
            Assert.True(f.GroupBox1.Visible)
            f.rtBox1.SelectAll()
            ' By the two asserts, Button4 turns bold on and then off again, while Button5 and
            ' Button6 each add their own style (italic, then underline) and keep the others.
            f.Button5.PerformClick()
            f.Button4.PerformClick()
            Assert.Equal(FontStyle.Bold Or FontStyle.Italic, f.rtBox1.SelectionFont.Style)
            f.Button6.PerformClick()
            f.Button4.PerformClick()
            Assert.Equal(FontStyle.Italic Or FontStyle.Underline, f.rtBox1.SelectionFont.Style)
        End Using
    End Sub

    <Fact>
    Public Sub ADoubleClickedFontBecomesTheSelectionsFont()
        Using f As frmNewTamilNote = Note.Open()
            f.rtBox1.Text = "font"
            f.FontSelectToolStripMenuItem.PerformClick()
            ' The last installed family is used, so the name depends on the fonts of the machine
            ' running the test.
            Dim name As String = New Drawing.Text.InstalledFontCollection().Families.Last().Name
            f.FntListBox1.SelectedItem = name
            f.rtBox1.SelectAll()
            Note.Raise(f.FntListBox1, "OnDoubleClick", EventArgs.Empty)
            Assert.Equal(name, f.rtBox1.SelectionFont.Name)
            f.rtBox1.Select(0, 2)
            f.rtBox1.SelectionFont = New Font(f.rtBox1.SelectionFont.FontFamily, 20)
            f.rtBox1.Select(0, 4)
            Note.Raise(f.FntListBox1, "OnDoubleClick", EventArgs.Empty)
            ' Characters 0 and 1 were set to 20 points before the double-click over 0 to 3. The
            ' expected 12 points shows that changing the family over a mixed-size selection keeps
            ' each run's own size.
            f.rtBox1.Select(2, 2)
            Assert.Equal(12.0F, f.rtBox1.SelectionFont.Size)
        End Using
    End Sub

    <Fact>
    Public Sub DroppingAFileThatIsNoImageLeavesTheNoteAsItWas()
        Dim path As String = IO.Path.Combine(Note.TempDir(), "note.txt")
        IO.File.WriteAllText(path, "text")
        Using f As frmNewTamilNote = Note.Open()
            f.rtBox1.Text = "kept"
            Dim drop As New DataObject(DataFormats.FileDrop, New String() {path})
            ' The drop carries only a .txt path, and by the test name such a file must not change
            ' the note, so "kept" stays as it is.
            Note.Raise(f.rtBox1, "OnDragDrop", New DragEventArgs(drop, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
            Assert.Equal("kept", f.rtBox1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub HelpShowsTheAboutBoxAndQuitClosesIt()
        Using f As frmNewTamilNote = Note.Open()
            f.HelpToolStripMenuItem.PerformClick()
            ' Single fails the test if the about box did not open, or opened more than once.
            Dim about As AboutBox1 = Application.OpenForms.OfType(Of AboutBox1).Single()
            Assert.Contains("NorreNix", about.LabelInfo.Text)
            about.QuitToolStripMenuItem.PerformClick()
            Assert.True(about.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub ShrinkCollapsesToTheToolbarAndASecondClickRestores()
        Using f As frmNewTamilNote = Note.Open()
            Dim height As Integer = f.Height
            ' The first click collapses the window to two pixels below the toolbar's bottom edge,
            ' and the second click must restore the height measured before it.
            Note.Raise(f.ShrinkPic, "OnClick", EventArgs.Empty)
            Assert.Equal(f.ToolStrip1.Bottom + 2, f.Height)
            Note.Raise(f.ShrinkPic, "OnClick", EventArgs.Empty)
            Assert.Equal(height, f.Height)
        End Using
    End Sub
End Class
