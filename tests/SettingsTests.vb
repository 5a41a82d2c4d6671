''' <summary>
''' Checks that settings changed in one note window are written to the settings file and read by a
''' later window. The first window opens on prepared settings and is disposed; the next opens with
''' Note.Open(Nothing), so it reads the file the first one wrote. The tests also cover the auto-load
''' list, stored as a count plus numbered full paths, and the first window's opening of the listed
''' documents.
''' </summary>
Public Class SettingsTests
    <Fact>
    Public Sub UncheckingAutoSaveIsWrittenAndReadBackByTheNextWindow()
        Using f As frmNewTamilNote = Note.Open("[LorsaNixettings]" & vbCrLf & "AutoSave=1")
            Assert.True(f.AutoSaveCheck.Checked)
            ' Raising OnClick runs the click handler rather than only setting Checked; that
            ' handler writes AutoSave and clears the AutoSaveDoc flag.
            Note.Raise(f.AutoSaveCheck, "OnClick", EventArgs.Empty)
            Assert.False(AutoSaveDoc)
        End Using
        Assert.Contains("AutoSave=0", IO.File.ReadAllText(Settingsini))
        Using f As frmNewTamilNote = Note.Open(Nothing)
            Assert.False(f.AutoSaveCheck.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub SavedEncodingIsReadBackByTheNextWindow()
        Using f As frmNewTamilNote = Note.Open()
            f.SettingsToolStripMenuItem.PerformClick()
            f.txtSaveEncode.Text = "Encoding.UTF32"
            f.Button17.PerformClick()
        End Using
        Using f As frmNewTamilNote = Note.Open(Nothing)
            Assert.Equal("Encoding.UTF32", f.txtSaveEncode.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AddingTwoDocumentsAndRemovingOneLeavesTheOther()
        Dim dir As String = Note.TempDir()
        Using f As frmNewTamilNote = Note.Open()
            f.SettingsToolStripMenuItem.PerformClick()
            f.ToolStripFilename.Text = IO.Path.Combine(dir, "one.rtf")
            ' Button13 and AutoLoadThis both add the current filename. The list shows only file
            ' names, while FullpathALlist shows the full path of the selected entry.
            f.Button13.PerformClick()
            f.ToolStripFilename.Text = IO.Path.Combine(dir, "two.rtf")
            f.AutoLoadThis.PerformClick()
            Assert.Equal({"one.rtf", "two.rtf"}, f.ALoSaveList.Items.Cast(Of String))
            f.ALoSaveList.SelectedIndex = 0
            Assert.Equal(IO.Path.Combine(dir, "one.rtf"), f.FullpathALlist.Text)
            f.Button15.PerformClick()
            Assert.Equal({"two.rtf"}, f.ALoSaveList.Items.Cast(Of String))
        End Using
        Dim ini As String = IO.File.ReadAllText(Settingsini)
        ' After the first entry is removed, the remaining one is stored under key 1, and no key 2
        ' is left.
        Assert.Contains("Count=1", ini)
        Assert.Contains("1=" & IO.Path.Combine(dir, "two.rtf"), ini)
        Assert.DoesNotContain("2=", ini)
    End Sub

    <Fact>
    Public Sub AnUntitledNoteAddsNothing()
        Using f As frmNewTamilNote = Note.Open()
            f.SettingsToolStripMenuItem.PerformClick()
            f.Button13.PerformClick()
            Assert.Empty(f.ALoSaveList.Items)
        End Using
        ' An untitled note writes no auto-load section at all.
        Assert.DoesNotContain("AutoLoad", IO.File.ReadAllText(Settingsini))
    End Sub

    <Fact>
    Public Sub TheFirstWindowOpensTheListedDocuments()
        Dim path As String = IO.Path.Combine(Note.TempDir(), "listed.txt")
        IO.File.WriteAllText(path, "listed note")
        Using f As frmNewTamilNote = Note.Open(Note.Settings & vbCrLf & "[AutoLoad]" & vbCrLf & "Count=1" & vbCrLf & "1=" & path)
            Application.DoEvents()
            ' DoEvents lets the first window open the listed file in a second window, which Single
            ' requires to exist exactly once. The first window itself stays untitled.
            Dim opened As frmNewTamilNote = Application.OpenForms.OfType(Of frmNewTamilNote).Single(Function(o) o IsNot f)
            Assert.Equal(path, opened.ToolStripFilename.Text)
            Assert.Equal("listed note", opened.rtBox1.Text)
            Assert.Equal("UnTittled", f.ToolStripFilename.Text)
            opened.Close()
        End Using
    End Sub
End Class
