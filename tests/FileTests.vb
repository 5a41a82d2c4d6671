Imports System.Text

Public Class FileTests
    Const Tamil As String = "யெமா தமிழ்"

    ''' <summary>
    ''' Saves the text through the Save menu item to a fresh temporary path, in the encoding the
    ''' given radio button picks. It returns the raw file bytes, read after the window has been
    ''' disposed.
    ''' </summary>
    Private Shared Function Saved(text As String, encodingRadio As Func(Of frmNewTamilNote, RadioButton)) As Byte()
        Dim path As String = IO.Path.Combine(Note.TempDir(), "note.txt")
        Using f As frmNewTamilNote = Note.Open()
            f.rtBox1.Text = text
            encodingRadio(f).PerformClick()
            f.ToolStripFilename.Text = path
            f.SaveToolStripMenuItem.PerformClick()
        End Using
        Return IO.File.ReadAllBytes(path)
    End Function

    <Fact>
    Public Sub TextIsSavedInTheChosenEncoding()
        ' Both expected arrays begin with the encoding's preamble, so the save must write a byte
        ' order mark: EF BB BF for UTF-8 and FF FE for UTF-16 little endian.
        Assert.Equal(Encoding.UTF8.GetPreamble().Concat(Encoding.UTF8.GetBytes(Tamil)), Saved(Tamil, Function(f) f.TfTypeUTF8))
        Assert.Equal(Encoding.Unicode.GetPreamble().Concat(Encoding.Unicode.GetBytes(Tamil)), Saved(Tamil, Function(f) f.TfTypeUnicode))
    End Sub

    <Fact>
    Public Sub RichTextRoundTripKeepsBold()
        Dim path As String = IO.Path.Combine(Note.TempDir(), "note.rtf")
        Using f As frmNewTamilNote = Note.Open()
            f.rtBox1.Text = "plain bold"
            ' Select(6, 4) covers "bold". The read-back checks characters 7 and 8 inside that run
            ' and characters 1 and 2 inside "plain", so the boundary characters never decide the
            ' result.
            f.rtBox1.Select(6, 4)
            f.rtBox1.SelectionFont = New Font(f.rtBox1.Font, FontStyle.Bold)
            f.ToolStripFilename.Text = path
            f.SaveToolStripMenuItem.PerformClick()
        End Using
        Using f As frmNewTamilNote = Note.Open()
            f.CalledOpen(path)
            Assert.Equal("plain bold", f.rtBox1.Text.TrimEnd())
            f.rtBox1.Select(7, 2)
            Assert.True(f.rtBox1.SelectionFont.Bold)
            f.rtBox1.Select(1, 2)
            Assert.False(f.rtBox1.SelectionFont.Bold)
            Assert.Equal(path, f.ToolStripFilename.Text)
        End Using
    End Sub

    <Fact>
    Public Sub EncodingPanelReopensUtf8Text()
        Dim path As String = IO.Path.Combine(Note.TempDir(), "utf8.txt")
        ' GetBytes writes no preamble, so this file carries no byte order mark.
        IO.File.WriteAllBytes(path, Encoding.UTF8.GetBytes(Tamil))
        ' An empty settings text writes an empty settings file instead of the default one.
        Using f As frmNewTamilNote = Note.Open("")
            f.CalledOpen(path)
            Assert.True(f.txtOpen.Visible)
            ' Button20 leaves the text-file panel for the encoding panel. Button18 then loads the
            ' file with the UTF-8 choice and hides that panel again.
            f.Button20.PerformClick()
            Assert.False(f.txtOpen.Visible)
            Assert.True(f.OpenType.Visible)
            f.TfTypeUTF8.PerformClick()
            Assert.Equal("Encoding.UTF8", f.txtSaveEncode.Text)
            f.Button18.PerformClick()
            Assert.Equal(Tamil, f.rtBox1.Text)
            Assert.False(f.OpenType.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TextFilePanelReopensUtf16Text()
        Dim path As String = IO.Path.Combine(Note.TempDir(), "utf16.txt")
        IO.File.WriteAllBytes(path, Encoding.Unicode.GetBytes(Tamil))
        Using f As frmNewTamilNote = Note.Open()
            f.CalledOpen(path)
            ' RadioButton1 on the text-file panel picks UTF-16 ("Encoding.Unicode"). Button19
            ' loads the file with it, and Button21 closes the panel.
            f.RadioButton1.PerformClick()
            Assert.Equal("Encoding.Unicode", f.txtSaveEncode.Text)
            f.Button19.PerformClick()
            Assert.Equal(Tamil, f.rtBox1.Text)
            f.Button21.PerformClick()
            Assert.False(f.txtOpen.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub UnknownExtensionIsRefusedAndChangesNothing()
        Dim path As String = IO.Path.Combine(Note.TempDir(), "note.doc")
        IO.File.WriteAllText(path, "other")
        Using f As frmNewTamilNote = Note.Open()
            f.rtBox1.Text = "kept"
            ' DialogCloser closes every window other than the notes every 200 ms, so a modal box
            ' raised during CalledOpen cannot hold the test.
            Dim closer As Timer = Note.DialogCloser()
            f.CalledOpen(path)
            closer.Stop()
            Assert.Equal("kept", f.rtBox1.Text)
            Assert.Equal("UnTittled", f.ToolStripFilename.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CancellingOpenKeepsTheEditedNote()
        Dim path As String = IO.Path.Combine(Note.TempDir(), "opened.txt")
        IO.File.WriteAllText(path, "from disk")
        Using f As frmNewTamilNote = Note.Open()
            f.OpenFileDialog1.FileName = path
            f.rtBox1.Text = "edited"
            ' Closing the open dialog through the timer acts as a cancel, so the edited text must
            ' stay even though FileName names a real file.
            Dim closer As Timer = Note.DialogCloser()
            f.OpenTxtRtfToolStripMenuItem.PerformClick()
            closer.Stop()
            Assert.Equal("edited", f.rtBox1.Text)
        End Using
    End Sub
End Class
