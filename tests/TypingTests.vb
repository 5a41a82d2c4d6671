Public Class TypingTests
    ''' <summary>
    ''' Presses keys in rtBox1 as Windows Forms does: KeyDown, then KeyPress unless suppressed, then
    ''' the box takes a char the handlers left in place.
    ''' </summary>
    Private Shared Function Typed(f As frmNewTamilNote, ParamArray pressed() As Keys) As String
        For Each k As Keys In pressed
            Dim down As New KeyEventArgs(k)
            Note.Raise(f.rtBox1, "OnKeyDown", down)
            Dim code As Integer = k And Keys.KeyCode
            If down.SuppressKeyPress OrElse down.Alt Then Continue For
            Dim press As New KeyPressEventArgs(If(code >= Keys.NumPad0, ChrW(code - Keys.NumPad0 + 48), Char.ToLowerInvariant(ChrW(code))))
            Note.Raise(f.rtBox1, "OnKeyPress", press)
            If press.KeyChar <> vbNullChar AndAlso Not press.Handled Then f.rtBox1.SelectedText = press.KeyChar
        Next
        Return f.rtBox1.Text
    End Function

    <Fact>
    Public Sub UnicodeLayoutTypesAConsonantWithItsPendingSign()
        Using f As frmNewTamilNote = Note.Open()
            f.UnicodeTamilOnOffToolStripMenuItem.PerformClick()
            Assert.Equal("Tamil typing is : ON", f.KeyStatus.Text)
            Assert.True(f.UnicodeTamilOnOffToolStripMenuItem.Checked)
            Assert.Equal("யெய", Typed(f, Keys.B, Keys.A, Keys.A))
        End Using
    End Sub

    <Fact>
    Public Sub SecondUnicodeLayoutTypesAConsonantWithItsPendingSign()
        Using f As frmNewTamilNote = Note.Open()
            f.TamilUnicodeType2ToolStripMenuItem.PerformClick()
            Assert.True(f.LtType2.Checked)
            Assert.Equal("யெய", Typed(f, Keys.B, Keys.A, Keys.A))
        End Using
    End Sub

    <Fact>
    Public Sub LegacyFontLayoutTypesTheFontCodes()
        Using f As frmNewTamilNote = Note.Open()
            f.LtTmFontOnOffToolStripMenuItem.PerformClick()
            Assert.True(f.CheckBox2.Checked)
            Assert.Equal("baa", Typed(f, Keys.B, Keys.A, Keys.A))
        End Using
    End Sub

    <Fact>
    Public Sub NumberPadTypesTamilDigits()
        Using f As frmNewTamilNote = Note.Open()
            f.UnicodeTamilOnOffToolStripMenuItem.PerformClick()
            Assert.Equal("௧௨௩", Typed(f, Keys.NumPad1, Keys.NumPad2, Keys.NumPad3))
        End Using
    End Sub

    <Fact>
    Public Sub ASecondClickTurnsTheLayoutOffAndKeysStayAsTyped()
        Using f As frmNewTamilNote = Note.Open()
            f.UnicodeTamilOnOffToolStripMenuItem.PerformClick()
            f.UnicodeTamilOnOffToolStripMenuItem.PerformClick()
            Assert.Equal("Tamil typing is : OFF", f.KeyStatus.Text)
            Assert.False(f.CheckBox1.Checked)
            Assert.False(f.UnicodeTamilOnOffToolStripMenuItem.Checked)
            Assert.Equal("ba", Typed(f, Keys.B, Keys.A))
        End Using
    End Sub

    <Fact>
    Public Sub OneLayoutRulesAtATime()
        Using f As frmNewTamilNote = Note.Open()
            f.UnicodeTamilOnOffToolStripMenuItem.PerformClick()
            f.LtTmFontOnOffToolStripMenuItem.PerformClick()
            Assert.False(f.CheckBox1.Checked)
            Assert.False(f.UnicodeTamilOnOffToolStripMenuItem.Checked)
            Assert.True(f.LtTmFontOnOffToolStripMenuItem.Checked)
            Assert.Equal("Tamil typing is : ON", f.KeyStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AltTwoClearsTheOtherLayouts()
        Using f As frmNewTamilNote = Note.Open()
            f.UnicodeTamilOnOffToolStripMenuItem.PerformClick()
            f.LtType2.Checked = True
            Typed(f, Keys.Alt Or Keys.D2)
            Assert.False(f.CheckBox1.Checked)
            Assert.False(f.LtType2.Checked)
        End Using
    End Sub
End Class
