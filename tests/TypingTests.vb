''' <summary>
''' Simulates keystrokes into the note's rich text box and checks what each Tamil layout produces.
''' Both Typed overloads feed Press, which raises KeyDown and stops there when the key was
''' suppressed or carries Alt. Otherwise it raises KeyPress and inserts the resulting char at the
''' caret, unless a handler cleared it or marked it handled, so layout handlers can replace, hold
''' back or combine characters. Layouts are switched through menu items, and the tests check that
''' only one is active at a time.
''' </summary>
Public Class TypingTests
    ''' <summary>
    ''' Presses keys in rtBox1 as Windows Forms does: KeyDown, then KeyPress unless suppressed, then
    ''' the box takes a char the handlers left in place.
    ''' </summary>
    Private Shared Function Typed(f As frmNewTamilNote, ParamArray pressed() As Keys) As String
        For Each k As Keys In pressed
            Dim code As Integer = k And Keys.KeyCode
            ' Number pad keys become digit chars ('0' is 48); other key codes are lowered, so
            ' Keys.B types 'b'.
            Press(f, k, If(code >= Keys.NumPad0, ChrW(code - Keys.NumPad0 + 48), Char.ToLowerInvariant(ChrW(code))))
        Next
        Return f.rtBox1.Text
    End Function

    ''' <summary>
    ''' Types each character, with Shift held for capitals and shifted symbols.
    ''' </summary>
    Private Shared Function Typed(f As frmNewTamilNote, text As String) As String
        For Each c As Char In text
            ' Shift is set for capitals and for the listed symbols, so handlers that read Shift
            ' see the key state a keyboard would give.
            Press(f, If(Char.IsUpper(c) OrElse "~!@#$%^&*()_+{}|:""<>?".Contains(c), Keys.Shift, Keys.None), c)
        Next
        Return f.rtBox1.Text
    End Function

    Private Shared Sub Press(f As frmNewTamilNote, k As Keys, c As Char)
        Dim down As New KeyEventArgs(k)
        Note.Raise(f.rtBox1, "OnKeyDown", down)
        If down.SuppressKeyPress OrElse down.Alt Then Return
        Dim press As New KeyPressEventArgs(c)
        Note.Raise(f.rtBox1, "OnKeyPress", press)
        If press.KeyChar <> vbNullChar AndAlso Not press.Handled Then f.rtBox1.SelectedText = press.KeyChar
    End Sub

    <Fact>
    Public Sub UnicodeLayoutTypesAConsonantWithItsPendingSign()
        Using f As frmNewTamilNote = Note.Open()
            f.UnicodeTamilOnOffToolStripMenuItem.PerformClick()
            Assert.Equal("Tamil typing is : ON", f.KeyStatus.Text)
            Assert.True(f.UnicodeTamilOnOffToolStripMenuItem.Checked)
            ' The three keys b, a, a give three code points: ய, the vowel sign ெ, and ய again.
            Assert.Equal("யெய", Typed(f, Keys.B, Keys.A, Keys.A))
        End Using
    End Sub

    <Fact>
    Public Sub SecondUnicodeLayoutTypesAConsonantWithItsPendingSign()
        Using f As frmNewTamilNote = Note.Open()
            f.TamilUnicodeType2ToolStripMenuItem.PerformClick()
            Assert.True(f.LtType2.Checked)
            Assert.Equal("யெய", Typed(f, Keys.B, Keys.A, Keys.A))
            f.rtBox1.Clear()
            ' With Shift held on "!", this layout gives ஸ where the plain keys gave the first ய.
            Assert.Equal("ஸெய", Typed(f, "b!a"))
            f.rtBox1.Clear()
            Assert.Equal("லு", Typed(f, "Y"))
        End Using
    End Sub

    <Fact>
    Public Sub LegacyFontLayoutTypesTheFontCodes()
        Using f As frmNewTamilNote = Note.Open()
            f.LtTmFontOnOffToolStripMenuItem.PerformClick()
            Assert.True(f.CheckBox2.Checked)
            ' The legacy layout types font codes as ASCII chars, so b, a, a come back as typed,
            ' while ";t{k[!" is rearranged into "t;_[&".
            Assert.Equal("baa", Typed(f, Keys.B, Keys.A, Keys.A))
            f.rtBox1.Clear()
            Assert.Equal("t;_[&", Typed(f, ";t{k[!"))
        End Using
    End Sub

    <Fact>
    Public Sub LegacyFontKeysWithoutASignedFormDropThePendingSign()
        Using f As frmNewTamilNote = Note.Open()
            f.LtTmFontOnOffToolStripMenuItem.PerformClick()
            ' By the test name, keys with no signed form drop the pending sign, so five keys leave
            ' only "a".
            Assert.Equal("a", Typed(f, "pZp]a"))
        End Using
    End Sub

    <Fact>
    Public Sub NumberPadTypesTamilDigits()
        Using f As frmNewTamilNote = Note.Open()
            f.UnicodeTamilOnOffToolStripMenuItem.PerformClick()
            Assert.Equal("௧௨௩", Typed(f, Keys.NumPad1, Keys.NumPad2, Keys.NumPad3))
            f.rtBox1.Select(1, 0)
            ' With the caret after the first digit, number pad 0 inserts ௦ between ௧ and ௨.
            Assert.Equal("௧௦௨௩", Typed(f, Keys.NumPad0))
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
            ' The second click turns the layout off again, so the keys pass through as lower-case
            ' letters.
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
            ' Press returns after KeyDown because the key carries Alt, so Alt+2 can only act in
            ' the KeyDown handler, where it clears the layout flags.
            Typed(f, Keys.Alt Or Keys.D2)
            Assert.False(f.CheckBox1.Checked)
            Assert.False(f.LtType2.Checked)
        End Using
    End Sub
End Class
