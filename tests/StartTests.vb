''' <summary>
''' Checks the state a fresh window loads into from the default test settings: Tamil typing off,
''' UTF-8 save encoding, auto-save off, no border and an untitled filename.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub LoadOpensABorderlessNoteWithTypingOffAndTheSavedEncoding()
        Using f As frmNewTamilNote = Note.Open()
            Assert.Equal("Tamil typing is : OFF", f.KeyStatus.Text)
            Assert.Equal("Encoding.UTF8", f.txtSaveEncode.Text)
            Assert.False(f.AutoSaveCheck.Checked)
            Assert.Equal(FormBorderStyle.None, f.FormBorderStyle)
            Assert.Equal("UnTittled", f.ToolStripFilename.Text)
        End Using
    End Sub
End Class
