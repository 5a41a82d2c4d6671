''' <summary>
''' Checks the find and replace panel. Finder opens a note with the given text, shows the panel
''' through the Find menu item and fills the search and replace boxes. Each test then clicks the
''' panel's buttons and reads back the selection or the text; the caller owns the returned window
''' and disposes it with Using.
''' </summary>
Public Class FindTests
    Private Shared Function Finder(text As String, find As String, Optional replace As String = "") As frmNewTamilNote
        Dim f As frmNewTamilNote = Note.Open()
        f.rtBox1.Text = text
        f.FindToolStripMenuItem.PerformClick()
        f.txtFind.Text = find
        f.txtReplace.Text = replace
        Return f
    End Function

    <Fact>
    Public Sub FindSelectsTheNextMatchOnEachClick()
        Using f As frmNewTamilNote = Finder("cat dog cat dog", "dog")
            Assert.True(f.FindGroup.Visible)
            f.btnFind.PerformClick()
            ' In "cat dog cat dog" the matches of "dog" start at 4 and 12. Searching for "cat"
            ' after the last match finds nothing further on, so it starts again from the top, at
            ' 0.
            Assert.Equal(4, f.rtBox1.SelectionStart)
            f.btnFind.PerformClick()
            Assert.Equal(12, f.rtBox1.SelectionStart)
            Assert.Equal(3, f.rtBox1.SelectionLength)
            f.txtFind.Text = "cat"
            f.btnFind.PerformClick()
            Assert.Equal(0, f.rtBox1.SelectionStart)
        End Using
    End Sub

    <Fact>
    Public Sub MatchCaseSkipsADifferentlyCasedWord()
        Using f As frmNewTamilNote = Finder("Dog dog", "dog")
            f.chkCase.Checked = True
            f.btnFind.PerformClick()
            ' With match case on, "Dog" at index 0 is skipped and the search lands on index 4.
            Assert.Equal(4, f.rtBox1.SelectionStart)
        End Using
    End Sub

    <Fact>
    Public Sub ReplaceAllChangesEveryMatchOfATamilWordAndNothingElse()
        Using f As frmNewTamilNote = Finder("தமிழ் நாடு தமிழ் மொழி", "தமிழ்", "அன்பு")
            f.btnReplaceAll.PerformClick()
            Assert.Equal("அன்பு நாடு அன்பு மொழி", f.rtBox1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ReplaceChangesTheSelectedMatchAndFindsTheNext()
        Using f As frmNewTamilNote = Finder("one two one", "one", "1")
            f.btnFind.PerformClick()
            f.btnReplace.PerformClick()
            Assert.Equal("1 two one", f.rtBox1.Text)
            ' Replacing "one" with "1" shortens the text by two characters, so the second "one"
            ' moves from index 8 to index 6 and is selected as the next match.
            Assert.Equal(6, f.rtBox1.SelectionStart)
            Assert.Equal("one", f.rtBox1.SelectedText)
        End Using
    End Sub

    <Fact>
    Public Sub EmptySearchTextFindsAndChangesNothing()
        Using f As frmNewTamilNote = Finder("abc abc", "", "x")
            f.btnFind.PerformClick()
            f.btnReplace.PerformClick()
            f.btnReplaceAll.PerformClick()
            Assert.Equal("abc abc", f.rtBox1.Text)
            Assert.Equal(0, f.rtBox1.SelectionLength)
        End Using
    End Sub
End Class
