Option Explicit On

Partial Public Class frmNewTamilNote
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns each key press in rtBox1 into Tamil text for the chosen layout. Vowel-sign keys are
    ''' typed before the consonant they change, so the pending sign is kept in form fields between
    ''' presses. Text goes in through rtBox1.SelectedText, which inserts at the caret and replaces
    ''' any selection. Only the first checked of CheckBox1, LtType2 and CheckBox2 is used. If
    ''' several are checked, the later ones are ignored.
    ''' </summary>
    Private Sub rtBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rtBox1.KeyPress
        ' Unicode layout. In this layout ResKey takes these values: -1 means nothing is pending
        ' and there is no consonant to extend. 0 means the last output ends in a consonant that
        ' "h" may extend with ா. 1 to 8 mean a sign key is pending: 1 ";" ், 2 "p" ி, 3 "P" ீ, 4
        ' "i" ை, 5 "b" ெ, 6 "n" ே, 7 "[" ு, 8 "{" ூ.
        If CheckBox1.Checked = True Then
            ' ResKey is kept in a form field rather than a local variable, so a sign key pressed
            ' now is still pending when the next KeyPress arrives. Each case below reads the value
            ' left by the previous press, then leaves its own value for the following one. Only
            ' the first matching case runs for a given character.
            Select Case e.KeyChar
                ' A sign key writes nothing to rtBox1. It only records its state, and the next
                ' consonant key applies it. If two sign keys are pressed in a row, only the last
                ' one counts.
                Case ";"
                    ' Worked example: ";" then "k" leaves ResKey at 1 until the "k" case, whose
                    ' ResKey = 1 block writes ம் and sets -1. Pressing ";" then "f" writes க் the
                    ' same way. The semicolon itself never reaches the text.
                    ResKey = 1
                    ' Overwriting e.KeyChar keeps the Latin key from being typed alongside the
                    ' Tamil output. Every branch that writes through SelectedText does the same
                    ' before or while it writes, so a handled key produces only the text this
                    ' method chose.
                    e.KeyChar = ""
                ' ":" has no body, so the press is left as it came and ResKey keeps its value.
                Case ":"
                ' This is the consonant pattern used by every consonant key. With ResKey at or
                ' below 0, the bare consonant is written and ResKey becomes 0. With a sign
                ' pending, the combined syllable is written instead. The blocks are separate Ifs,
                ' not ElseIf, so each one re-tests ResKey after the block before it may have
                ' changed it. Only one block fires per press because every block sets ResKey to 0
                ' or -1, and no later block tests those values. A block that set ResKey to 1..8
                ' would let a later block fire on the same press. This key needs ShiftKey = 0.
                Case "'"
                    ' Every block in this case tests ShiftKey. With ShiftKey at 1, none of them
                    ' fires, so e.KeyChar keeps the apostrophe and it is typed as itself, with
                    ' ResKey left at whatever sign or consonant state it held.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ங"
                        ' Leaving 0 rather than -1 marks ங as a bare consonant, so an "h" pressed
                        ' next lands in the "h" case's ResKey = 0 branch and appends ா, giving ஙா
                        ' over two presses.
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ங்"
                        ' After the virama form, ResKey is -1. So an "h" pressed next falls into
                        ' that case's Else and writes nothing, and the next consonant key starts
                        ' again from its bare form.
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஙி"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஙீ"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஙை"
                        ResKey = -1
                    End If
                    ' The e and ee forms set ResKey back to 0, not -1, so a following "h" can
                    ' still add ா. Every other combined form sets -1, so nothing more attaches to
                    ' it.
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஙெ"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஙே"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஙு"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஙூ"
                        ResKey = -1
                    End If
                ' This key and "B", "H", "z", "Z", "!" and "$" do not test ShiftKey, so they write
                ' their consonant whatever ShiftKey holds.
                Case """"
                    ' Worked example: "[" sets 7. This key then skips the <= 0 block and the
                    ' blocks for 1 to 6, runs the ResKey = 7 block, and writes ஞு with ResKey -1.
                    ' The same happens whatever ShiftKey holds.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஞ"
                        ResKey = 0
                    End If
                    If ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஞ்"
                        ResKey = -1
                    End If
                    If ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஞி"
                        ResKey = -1
                    End If
                    If ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஞீ"
                        ResKey = -1
                    End If
                    If ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஞை"
                        ResKey = -1
                    End If
                    If ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஞெ"
                        ResKey = 0
                    End If
                    If ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஞே"
                        ResKey = 0
                    End If
                    If ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஞு"
                        ResKey = -1
                    End If
                    If ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஞூ"
                        ResKey = -1
                    End If
                ' "[" and "{" record the u and uu signs. These are applied by the next consonant
                ' key, like ";".
                Case "["
                    ' "[" then "f" runs the ResKey = 7 block of the "f" case and writes கு. "{"
                    ' then "f" runs the 8 block and writes கூ. Both leave -1, so an "h" right
                    ' after either one adds nothing.
                    ResKey = 7
                    e.KeyChar = ""
                Case "{"
                    ResKey = 8
                    e.KeyChar = ""
                ' With nothing pending, "a" writes ய and sets 0. After "p" (2) it writes யி, after
                ' "i" (4) யை, and after "b" (5) யெ with ResKey 0. In that last case a following
                ' "h" appends ா after யெ.
                Case "a"
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ய"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ய்"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "யி"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "யீ"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "யை"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "யெ"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "யே"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "யு"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "யூ"
                        ResKey = -1
                    End If
                ' The shifted key writes the u form in one press, but only while ShiftKey is 1.
                ' ShiftKey is only ever set to 0 in this method. With ShiftKey at 0, the press is
                ' left as it came and ResKey is unchanged.
                Case "A"
                    ' This case ignores ResKey. So with ShiftKey at 1, a sign pending from "P" (3)
                    ' is discarded rather than applied, and the text is யு. With ShiftKey at 0 the
                    ' pending sign is still there for the next consonant key.
                    If ShiftKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "யு"
                        ResKey = -1
                    End If
                ' "b" records the e sign as state 5.
                Case "b"
                    ' Worked example: "b", "j" writes தெ and leaves ResKey 0. An "h" then becomes
                    ' ா through the key press. "b" followed by a vowel key such as "c" writes only
                    ' உ, since the vowel cases drop the sign.
                    ResKey = 5
                    e.KeyChar = ""
                Case "B"
                    ' The cluster க்ஷ is treated as one consonant, and each pending sign is
                    ' appended after its last letter. So ";", "B" writes க்ஷ், and "p", "B" writes
                    ' க்ஷி.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "க்ஷ"
                        ResKey = 0
                    End If
                    If ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "க்ஷ்"
                        ResKey = -1
                    End If
                    If ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "க்ஷி"
                        ResKey = -1
                    End If
                    If ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "க்ஷீ"
                        ResKey = -1
                    End If
                    If ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "க்ஷை"
                        ResKey = -1
                    End If
                    If ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "க்ஷெ"
                        ResKey = 0
                    End If
                    If ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "க்ஷே"
                        ResKey = 0
                    End If
                    If ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "க்ஷு"
                        ResKey = -1
                    End If
                    If ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "க்ஷூ"
                        ResKey = -1
                    End If
                ' Independent vowels are written whatever is pending, and any pending sign is
                ' dropped.
                Case "c"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "உ"
                    ' Setting -1 rather than 0 means an "h" typed after உ writes nothing. A bare
                    ' consonant instead leaves 0 so that "h" can extend it.
                    ResKey = -1
                ' Like "c", this writes its vowel whatever ResKey holds. So "b", "C" writes only
                ' ஊ, and the e sign recorded by "b" is lost.
                Case "C"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "ஊ"
                    ResKey = -1
                Case "d"
                    ' This first block has no ShiftKey test, unlike the combined blocks after it.
                    ' With ShiftKey at 1 and nothing pending, "d" still writes ன. With ShiftKey at
                    ' 1 and a sign pending, no block fires, the "d" is typed as itself, and ResKey
                    ' keeps the sign.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ன"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ன்"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "னி"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "னீ"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "னை"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "னெ"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "னே"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "னு"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "னூ"
                        ResKey = -1
                    End If
                Case "D"
                    ' With ShiftKey at 1, one press gives னு, the same text that "[" then "d"
                    ' gives with ShiftKey at 0. With ShiftKey at 0, the capital D is typed as
                    ' itself.
                    If ShiftKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "னு"
                        ResKey = -1
                    End If
                Case "e"
                    ' Worked example: "n", "e" writes நே and leaves 0. "e", "h" writes ந and then
                    ' ா. ";", "e" writes ந், after which "h" adds nothing.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ந"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ந்"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "நி"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "நீ"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "நை"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "நெ"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "நே"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "நு"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "நூ"
                        ResKey = -1
                    End If
                Case "E"
                    ' This is the one-press form of "[" then "e". It needs ShiftKey at 1.
                    ' Otherwise the capital E is typed unchanged and any pending sign stays in
                    ' ResKey.
                    If ShiftKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "நு"
                        ResKey = -1
                    End If
                ' Worked example: "f" writes க, so ResKey becomes 0. Then ";" and "f" write க்.
                ' Then "b", "f", "h" writes கெ and then ா. Unicode treats that sequence as the
                ' same text as கொ. Likewise "n", "f", "h" gives கோ.
                Case "f"
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "க"
                        ResKey = 0
                    End If
                    ' This block is reached with ResKey still 1 only when ";" came just before.
                    ' The sign key inserted nothing itself, so this one write puts down the whole
                    ' க் syllable.
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "க்"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "கி"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "கீ"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "கை"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "கெ"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "கே"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "கு"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "கூ"
                        ResKey = -1
                    End If
                Case "F"
                    ' With ShiftKey at 1, one press writes கு, the same text as "[" then "f". It
                    ' also drops any other sign that was pending.
                    If ShiftKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "கு"
                        ResKey = -1
                    End If
                Case "g"
                    ' Worked example: "P", "g" writes பீ and ends at -1. "i", "g" writes பை, and
                    ' an "h" after that is swallowed because ResKey is no longer 0.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ப"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ப்"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "பி"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "பீ"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "பை"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "பெ"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "பே"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "பு"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "பூ"
                        ResKey = -1
                    End If
                ' "G", "J", "K" and "L" write a u-form syllable directly in one press. Any pending
                ' sign is dropped.
                Case "G"
                    ' "G" has no ShiftKey test, unlike "A" to "F", so ழு is written on every
                    ' press. The bare ழ comes from "H".
                    e.KeyChar = ""
                    rtBox1.SelectedText = "ழு"
                    ResKey = -1
                ' "h" adds ா only right after a consonant, that is when ResKey is 0. The key press
                ' itself is turned into the sign instead of going through SelectedText. In every
                ' other state ResKey is left as it was, so a pending sign key survives an "h".
                Case "h"
                    If ResKey = 0 Then
                        e.KeyChar = "ா"c
                        ' Setting -1 here makes a second "h" land in the Else below, so "f", "h",
                        ' "h" gives கா and then nothing, instead of two vowel signs.
                        ResKey = -1
                    Else
                        ' This branch is reached when ResKey is -1, after a vowel, a symbol or a
                        ' finished syllable, or when it is 1 to 8. An "h" before any consonant
                        ' therefore never produces ஆ. That vowel has its own key, "M".
                        e.KeyChar = ""
                    End If
                Case "H"
                    ' "[" then "H" gives ழு, the same text "G" writes in one press. ";" then "H"
                    ' gives ழ். Like "G", this case never tests ShiftKey.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ழ"
                        ResKey = 0
                    End If
                    If ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ழ்"
                        ResKey = -1
                    End If
                    If ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ழி"
                        ResKey = -1
                    End If
                    If ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ழீ"
                        ResKey = -1
                    End If
                    If ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ழை"
                        ResKey = -1
                    End If
                    If ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ழெ"
                        ResKey = 0
                    End If
                    If ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ழே"
                        ResKey = 0
                    End If
                    If ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ழு"
                        ResKey = -1
                    End If
                    If ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ழூ"
                        ResKey = -1
                    End If
                ' "i" records the ai sign as state 4.
                Case "i"
                    ' Worked example: "i", "k" writes மை. The ai form sets -1, unlike the e and ee
                    ' forms, so an "h" after மை writes nothing.
                    ResKey = 4
                    e.KeyChar = ""
                ' "I", "m" and "M" deliver their vowel through e.KeyChar instead of SelectedText.
                ' They also reset ShiftKey to 0 and drop any pending sign.
                Case "I"
                    ' Setting ShiftKey to 0 here also re-enables the lowercase consonant keys,
                    ' whose blocks all require ShiftKey = 0, for the presses that follow.
                    e.KeyChar = "ஐ"c
                    ResKey = -1
                    ShiftKey = 0
                Case "j"
                    ' Worked example: "j" alone writes த. ";", "j" writes த். "p", "j" writes தி.
                    ' "{", "j" writes தூ. With ShiftKey at 1, "j" is typed as a Latin letter.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "த"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "த்"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "தி"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "தீ"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "தை"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "தெ"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "தே"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "து"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "தூ"
                        ResKey = -1
                    End If
                Case "J"
                    ' There is neither a ShiftKey test nor a ResKey test. "J" always writes து, so
                    ' a sign pending from "b" or "i" is discarded.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "து"
                    ResKey = -1
                Case "k"
                    ' Worked example: "b", "k" writes மெ with ResKey 0, and an "h" then appends ா.
                    ' "P", "k" writes மீ with ResKey -1.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ம"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ம்"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "மி"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "மீ"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "மை"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "மெ"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "மே"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "மு"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "மூ"
                        ResKey = -1
                    End If
                Case "K"
                    ' This is the one-press form of "[" then "k". It writes மு whatever ResKey or
                    ' ShiftKey holds.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "மு"
                    ResKey = -1
                Case "l"
                    ' Worked example: "P", "l" writes டீ. "O" can give the same text in one press
                    ' when ShiftKey is 1, and "o" gives டி, matching "p", "l".
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ட"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ட்"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "டி"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "டீ"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "டை"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "டெ"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "டே"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "டு"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "டூ"
                        ResKey = -1
                    End If
                Case "L"
                    ' This writes டு whatever is pending. It is the same text as "[" then "l", and
                    ' ResKey ends at -1.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "டு"
                    ResKey = -1
                Case "m"
                    ' Since ResKey is -1 after அ, a following "h" is swallowed rather than turning
                    ' அ into ஆ. ஆ comes from "M".
                    e.KeyChar = "அ"c
                    ResKey = -1
                    ShiftKey = 0
                Case "M"
                    ' ஆ goes in through the key press like அ. Any sign pending from a sign key is
                    ' dropped, and the next consonant starts from its bare form.
                    e.KeyChar = "ஆ"c
                    ResKey = -1
                    ShiftKey = 0
                ' "n" records the ee sign as state 6.
                Case "n"
                    ' Worked example: "n", "r" writes சே and leaves 0. An "h" then appends ா after
                    ' it.
                    ResKey = 6
                    e.KeyChar = ""
                Case "N"
                    ' The Exit Sub skips the TextBox2 update at the end of the method, so the
                    ' display keeps its earlier value. The same holds for every branch below that
                    ' leaves through Exit Sub.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "சூ"
                        ResKey = -1
                        ' ResKey is -1 after சூ here, so a following "h" adds nothing.
                        Exit Sub
                    Else
                        ' With a sign pending, this key writes nothing, and the pending sign is
                        ' discarded.
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                ' The first block sets ResKey to -1, which the second block's test (>= 0) then
                ' fails. So with ShiftKey at 0, டி is written exactly once, whatever ResKey was.
                ' The last two lines clear ResKey even when ShiftKey is 1 and nothing was written.
                Case "o"
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "டி"
                        ResKey = -1
                    End If
                    ' Worked example: with 5 pending from "b", the first test fails and this one
                    ' passes. டி is written, and the e sign is dropped rather than combined.
                    If ShiftKey = 0 And ResKey >= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "டி"
                        ResKey = -1
                    End If
                    ' These lines run on every path. When ShiftKey was 1 they swallow the "o", so
                    ' nothing at all reaches the text.
                    e.KeyChar = ""
                    ResKey = -1
                ' டீ is written only while ShiftKey is 1 and no sign is pending. ResKey is cleared
                ' in every case.
                Case "O"
                    ' With ShiftKey at 0, "O" writes nothing, and the lines below the If discard
                    ' any pending sign. So "b", "O" leaves no text and ResKey -1.
                    If ShiftKey = 1 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "டீ"
                        ResKey = -1
                    End If
                    e.KeyChar = ""
                    ResKey = -1
                ' "p" and "P" record the i and ii signs as states 2 and 3.
                Case "p"
                    ' Worked example: "p", "t" writes வி. "p", "p" leaves 2, since a repeated sign
                    ' key just sets the same state again.
                    ResKey = 2
                    e.KeyChar = ""
                Case "P"
                    ' Worked example: "P", "u" writes ரீ. "P" followed by a vowel key such as "m"
                    ' writes only அ and loses the long i sign.
                    ResKey = 3
                    e.KeyChar = ""
                ' With no sign pending, ணு is written and ResKey becomes -1. With a sign pending,
                ' the press writes nothing and ResKey keeps the pending sign.
                Case "q"
                    ' Worked example: "i", "q" writes nothing and keeps 4. A following "z" then
                    ' writes ணை, because the sign survived the "q".
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ணு"
                        ResKey = -1
                    Else
                        e.KeyChar = ""
                    End If
                ' Unlike the lowercase consonant keys, this key needs ShiftKey = 1 before any form
                ' is written.
                Case "Q"
                    ' With ShiftKey at 0, no block fires. The capital Q is typed as itself, and
                    ' ResKey keeps any pending sign.
                    If ShiftKey = 1 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஶ"
                        ResKey = 0
                    End If
                    If ShiftKey = 1 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஶ்"
                        ResKey = -1
                    End If
                    If ShiftKey = 1 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஶி"
                        ResKey = -1
                    End If
                    If ShiftKey = 1 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஶீ"
                        ResKey = -1
                    End If
                    If ShiftKey = 1 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஶை"
                        ResKey = -1
                    End If
                    If ShiftKey = 1 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஶெ"
                        ResKey = 0
                    End If
                    If ShiftKey = 1 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஶே"
                        ResKey = 0
                    End If
                    If ShiftKey = 1 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஶு"
                        ResKey = -1
                    End If
                    If ShiftKey = 1 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஶூ"
                        ResKey = -1
                    End If
                Case "r"
                    ' Worked example: "r" writes ச. "i", "r" writes சை. "[", "r" writes சு. "{",
                    ' "r" writes சூ, the same text "N" writes in one press.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ச"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ச்"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "சி"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "சீ"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "சை"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "செ"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "சே"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "சு"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "சூ"
                        ResKey = -1
                    End If
                ' ResKey is cleared after the If in every case. With a sign pending, that sign is
                ' dropped and nothing is written.
                Case "R"
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "சு"
                        ResKey = -1
                    End If
                    e.KeyChar = ""
                    ResKey = -1
                Case "s"
                    ' Worked example: "s" writes ள and leaves 0. ";", "s" writes ள். "b", "s", "h"
                    ' writes ளெ and then ா.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ள"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ள்"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ளி"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ளீ"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ளை"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ளெ"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ளே"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ளு"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ளூ"
                        ResKey = -1
                    End If
                Case "S"
                    ' Unlike "q", the Else here clears ResKey. So "p", "S" writes nothing and the
                    ' i sign is gone.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ளு"
                        ResKey = -1
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "t"
                    ' Worked example: "{", "t" writes வூ. "n", "t" writes வே with ResKey 0. "P",
                    ' "t" writes வீ with ResKey -1.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "வ"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "வ்"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "வி"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "வீ"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "வை"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "வெ"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "வே"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "வு"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "வூ"
                        ResKey = -1
                    End If
                Case "T"
                    ' This writes கூ in one press, the same text as "{" then "f". With a sign such
                    ' as 5 from "b" pending, the press writes nothing and the sign is cleared.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "கூ"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "u"
                    ' Worked example: "u" writes ர. "[", "u" writes ரு, which "U" also gives in
                    ' one press. ";", "u" writes ர்.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ர"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ர்"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ரி"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ரீ"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ரை"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ரெ"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ரே"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ரு"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ரூ"
                        ResKey = -1
                    End If
                Case "U"
                    ' With 7 pending from "[", this goes to the Else. So "[" followed by "U"
                    ' writes nothing and clears the state, instead of giving ரு twice.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ரு"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "v"
                    ' After a bare consonant, ResKey is 0. That passes the <= 0 test, so எ is
                    ' still written. The -1 it leaves keeps a following "h" from attaching ா to
                    ' the vowel.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "எ"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "V"
                    ' This writes ஏ only when no sign is pending. "n", "V" writes nothing, because
                    ' a pending ee sign cannot combine with an independent vowel.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஏ"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "w"
                    ' Worked example: "w" writes ற. "i", "w" writes றை. "b", "w", "h" writes றெ
                    ' and then ா.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ற"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ற்"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "றி"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "றீ"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "றை"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "றெ"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "றே"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "று"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "றூ"
                        ResKey = -1
                    End If
                Case "W"
                    ' This is the one-press form of "[" then "w". Any pending sign sends the press
                    ' to the Else, which writes nothing.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "று"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "y"
                    ' Worked example: "y" writes ல. ";", "y" writes ல். "P", "y" writes லீ. "[",
                    ' "y" writes லு, the same text as "Y".
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ல"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ல்"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "லி"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "லீ"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "லை"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "லெ"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "லே"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "லு"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "லூ"
                        ResKey = -1
                    End If
                Case "Y"
                    ' This writes லு only when nothing is pending. A sign from "b" or "n" is
                    ' dropped without any text being written.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "லு"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "x"
                    ' A pending e sign does not combine with the vowel, so "b", "x" writes
                    ' nothing. "x" alone writes ஒ and leaves ResKey -1.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஒ"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "X"
                    ' This writes ஓ with nothing pending. Like "x", it discards a pending sign
                    ' instead of writing.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஓ"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "z"
                    ' There is no ShiftKey test. "z" writes the ண forms whatever ShiftKey holds,
                    ' and ணு is reachable both from "[", "z" and from "q".
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ண"
                        ResKey = 0
                    End If
                    If ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ண்"
                        ResKey = -1
                    End If
                    If ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ணி"
                        ResKey = -1
                    End If
                    If ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ணீ"
                        ResKey = -1
                    End If
                    If ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ணை"
                        ResKey = -1
                    End If
                    If ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ணெ"
                        ResKey = 0
                    End If
                    If ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ணே"
                        ResKey = 0
                    End If
                    If ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ணு"
                        ResKey = -1
                    End If
                    If ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ணூ"
                        ResKey = -1
                    End If
                Case "Z"
                    ' ஷ uses the full nine-state pattern with no ShiftKey test. So ";", "Z" writes
                    ' ஷ் and "n", "Z" writes ஷே with ResKey 0.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஷ"
                        ResKey = 0
                    End If
                    If ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஷ்"
                        ResKey = -1
                    End If
                    If ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஷி"
                        ResKey = -1
                    End If
                    If ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஷீ"
                        ResKey = -1
                    End If
                    If ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஷை"
                        ResKey = -1
                    End If
                    If ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஷெ"
                        ResKey = 0
                    End If
                    If ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஷே"
                        ResKey = 0
                    End If
                    If ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஷு"
                        ResKey = -1
                    End If
                    If ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஷூ"
                        ResKey = -1
                    End If
                ' "," writes இ and "<" writes ஈ. Both only do so with no sign pending. With a sign
                ' pending, the press writes nothing and clears ResKey.
                Case ","
                    ' Right after a consonant, ResKey is 0. That passes the test, so "f", ","
                    ' writes க then இ, and ResKey becomes -1.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "இ"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "<"
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஈ"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                ' Punctuation is remapped: "." writes ",", ">" writes "?", "/" writes "." and "?"
                ' writes "-". With a sign pending, these keys write nothing and clear ResKey.
                Case "."
                    ' The comma written here goes in through SelectedText. Setting SelectedText
                    ' does not raise KeyPress, so this output is not fed back into the "," case.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = ","
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case ">"
                    ' This works like "." with ? as output. A pending sign makes the press write
                    ' nothing.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "?"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "/"
                    ' The full stop written here is text, not a key press, so it is not remapped
                    ' again by the "." case.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "."
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "?"
                    ' The hyphen written here does not trigger the "-" case, which would write ௸,
                    ' because SelectedText does not raise KeyPress.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "-"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                ' "`" writes ஃ and "~" writes ௰, following the same pending-sign rule as the
                ' punctuation keys.
                Case "`"
                    ' This writes ஃ only with nothing pending. After ஃ, ResKey is -1, so an "h"
                    ' next writes nothing.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஃ"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "~"
                    ' This follows the same rule as "`". Both a bare consonant (0) and an empty
                    ' state (-1) let ௰ be written.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "௰"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                ' "1" writes its digit only with no sign pending. The keys "2" to "0" below always
                ' write their digit and drop any pending sign.
                Case "1"
                    ' Worked example: "p", "1" writes nothing and clears 2, while "p", "2" writes
                    ' 2 and also clears it. "1" is the only digit key that swallows the press when
                    ' a sign is pending.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "1"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                ' "!" writes ஸ and its combined forms with the usual consonant pattern, without a
                ' ShiftKey test.
                Case "!"
                    ' Worked example: "!" writes ஸ. "n", "!" writes ஸே with ResKey 0. "[", "!"
                    ' writes ஸு with ResKey -1.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஸ"
                        ResKey = 0
                    End If
                    If ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஸ்"
                        ResKey = -1
                    End If
                    If ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஸி"
                        ResKey = -1
                    End If
                    If ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஸீ"
                        ResKey = -1
                    End If
                    If ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஸை"
                        ResKey = -1
                    End If
                    If ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஸெ"
                        ResKey = 0
                    End If
                    If ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஸே"
                        ResKey = 0
                    End If
                    If ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஸு"
                        ResKey = -1
                    End If
                    If ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஸூ"
                        ResKey = -1
                    End If
                Case "2"
                    ' From here the digit keys write their digit through SelectedText. That resets
                    ' ResKey, so "2" typed after a consonant leaves 0 behind, and an "h" after the
                    ' digit is swallowed.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "2"
                    ResKey = -1
                ' The shifted digit keys write Tamil numeral and sign characters, whatever is
                ' pending.
                Case "@"
                    ' The shifted digit and symbol keys write one Tamil numeral or sign each. None
                    ' of them tests ResKey or ShiftKey.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "௱"
                    ResKey = -1
                Case "3"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "3"
                    ResKey = -1
                Case "#"
                    e.KeyChar = ""
                    ' ௲ is written whatever is pending, and ResKey is cleared, like the other
                    ' symbol keys.
                    rtBox1.SelectedText = "௲"
                    ResKey = -1
                Case "4"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "4"
                    ResKey = -1
                Case "$"
                    ' "$" is a consonant key for ஜ with all nine states and no ShiftKey test. For
                    ' example ";", "$" writes ஜ் and "P", "$" writes ஜீ.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஜ"
                        ResKey = 0
                    End If
                    If ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஜ்"
                        ResKey = -1
                    End If
                    If ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஜி"
                        ResKey = -1
                    End If
                    If ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஜீ"
                        ResKey = -1
                    End If
                    If ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஜை"
                        ResKey = -1
                    End If
                    If ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஜெ"
                        ResKey = 0
                    End If
                    If ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஜே"
                        ResKey = 0
                    End If
                    If ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஜு"
                        ResKey = -1
                    End If
                    If ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஜூ"
                        ResKey = -1
                    End If
                Case "5"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "5"
                    ResKey = -1
                Case "%"
                    e.KeyChar = ""
                    ' This writes ௳ as one character and clears any pending sign.
                    rtBox1.SelectedText = "௳"
                    ResKey = -1
                Case "6"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "6"
                    ResKey = -1
                Case "^"
                    e.KeyChar = ""
                    ' This writes ௴ whatever is pending.
                    rtBox1.SelectedText = "௴"
                    ResKey = -1
                Case "7"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "7"
                    ResKey = -1
                Case "&"
                    e.KeyChar = ""
                    ' This writes ௐ as one character. ResKey becomes -1, so no sign or ா attaches
                    ' to it.
                    rtBox1.SelectedText = "ௐ"
                    ResKey = -1
                Case "8"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "8"
                    ResKey = -1
                Case "*"
                    e.KeyChar = ""
                    ' This writes ௵ whatever is pending.
                    rtBox1.SelectedText = "௵"
                    ResKey = -1
                Case "9"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "9"
                    ResKey = -1
                Case "("
                    e.KeyChar = ""
                    ' This writes ௶ whatever is pending.
                    rtBox1.SelectedText = "௶"
                    ResKey = -1
                Case "0"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "0"
                    ResKey = -1
                Case ")"
                    e.KeyChar = ""
                    ' This writes ௷ and clears ResKey.
                    rtBox1.SelectedText = "௷"
                    ResKey = -1
                Case "-"
                    e.KeyChar = ""
                    ' This writes ௸. The "?" case writes a plain hyphen.
                    rtBox1.SelectedText = "௸"
                    ResKey = -1
                ' One press writes the whole sequence ஸ்ரீ, which is four code points.
                Case "_"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "ஸ்ரீ"
                    ' Although ஸ்ரீ ends in a vowel sign, ResKey is set to -1. A following "h" is
                    ' therefore swallowed rather than appended.
                    ResKey = -1
                Case "="
                    e.KeyChar = ""
                    ' This writes ௹ whatever is pending.
                    rtBox1.SelectedText = "௹"
                    ResKey = -1
                Case "+"
                    e.KeyChar = ""
                    ' This writes ௺ whatever is pending.
                    rtBox1.SelectedText = "௺"
                    ResKey = -1
                Case "\"
                    e.KeyChar = ""
                    ' This writes ௩ as text and drops any pending sign.
                    rtBox1.SelectedText = "௩"
                    ResKey = -1
                Case "|"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "௺"
                    ResKey = -1
                Case "]"
                    ' Worked example: "]" writes ஹ. "p", "]" writes ஹி. With ShiftKey at 1, no
                    ' block fires and "]" is typed as itself.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஹ"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஹ்"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஹி"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஹீ"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஹை"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஹெ"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஹே"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஹு"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஹூ"
                        ResKey = -1
                    End If
                Case "}"
                    ' This writes ₨ as one character and clears any pending sign.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "₨"
                    ResKey = -1
                ' A space goes through unchanged and clears the state, so a sign key pressed just
                ' before a space is lost.
                Case " "
                    ResKey = -1
                ' Any character not listed here, including Enter and Backspace, goes through
                ' unchanged and clears any pending sign. Exit Sub leaves TextBox2 as it was.
                Case Else
                    ResKey = -1
                    Exit Sub
            End Select
        ElseIf LtType2.Checked = True Then
            ' Second Unicode layout. Its state lives in three fields. TuI holds a pending prefix
            ' sign: 1 from "b" (ெ), 2 from "n" (ே), 3 from "i" (ை). Consonant keys apply TuI and
            ' reset it to 0. MeI is 1 when the last output is a consonant that a following sign
            ' key or "h" may extend. UI is not 0 right after an independent vowel, and blocks sign
            ' keys there. These keys never change ResKey, so TextBox2 keeps showing the last
            ' ResKey value. There is no Case Else and no space case, so unlisted
            ' keys pass through and leave all three fields as they were.
            Select Case e.KeyChar
                ' The UI block runs first and clears MeI, so the second block cannot add ் after
                ' an independent vowel. Unlike the other sign keys here, ";" does not look at TuI.
                ' With both UI and MeI at 0, neither block runs and the press is left as it came.
                Case ";"
                    ' This layout never reads ShiftKey, so every key below behaves the same
                    ' whatever ShiftKey holds.
                    If UI <> 0 Then
                        e.KeyChar = ""
                        MeI = 0
                        UI = 0
                    End If
                    ' Worked example: "f", ";" gives க followed by ். MeI is then 0, so a second
                    ' ";" passes both tests and is typed as a literal semicolon.
                    If MeI <> 0 Then
                        ' ் goes in through the key press itself rather than SelectedText.
                        e.KeyChar = "்"c
                        MeI = 0
                        UI = 0
                    End If
                ' The empty case leaves ":" to be typed as itself. TuI, MeI and UI keep their
                ' values.
                Case ":"
                ' Worked example: "'" writes ங. "b", "'" writes ஙெ. "i", "'" writes ஙை. The value
                ' of TuI alone picks the branch.
                Case "'"
                    ' With TuI at 0, the bare consonant is written. With TuI at 1 or 2, the e or
                    ' ee form is written and MeI stays 1, so a following "h" adds ா and gives ொ or
                    ' ோ. With TuI at 3, the ai form sets MeI to 0, so no further sign attaches.
                    ' The empty Else is never reached from the keys shown, since they only set TuI
                    ' to 0..3.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ங"
                        ' MeI 1 lets the next "p", "P", "[", "{", ";" or "h" add its sign to ங as
                        ' the typed character.
                        MeI = 1
                        ' Clearing UI is what re-enables sign keys after an independent vowel such
                        ' as இ.
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஙெ"
                        MeI = 1
                        UI = 0
                        ' TuI returns to 0 so that a prefix sign applies to one consonant only.
                        ' "b", "'", "'" gives ஙெ and then a bare ங.
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஙே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஙை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                Case """"
                    ' Worked example: """" writes ஞ with MeI 1, and "[" then adds ு. "n", """"
                    ' writes ஞே.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஞ"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஞெ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஞே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஞை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                ' This key follows the same guard as ";", but it also needs TuI = 0. A prefix sign
                ' pending from "b", "n" or "i" therefore blocks ு. In that case the Else
                ' overwrites e.KeyChar and leaves MeI and UI as they are.
                Case "["
                    If UI <> 0 Then
                        e.KeyChar = ""
                        MeI = 0
                        UI = 0
                    End If
                    ' Worked example: "g", "[" gives ப and then ு. After "b", TuI is 1, so "["
                    ' falls to the Else, writes nothing, and TuI stays 1 for the next consonant.
                    If MeI <> 0 And TuI = 0 Then
                        e.KeyChar = "ு"c
                        MeI = 0
                        UI = 0
                    Else
                        e.KeyChar = ""
                    End If
                Case "{"
                    If UI <> 0 Then
                        e.KeyChar = ""
                        MeI = 0
                        UI = 0
                    End If
                    ' Worked example: "k", "{" gives மூ over two presses. A second "{" finds MeI 0
                    ' and is swallowed.
                    If MeI <> 0 And TuI = 0 Then
                        e.KeyChar = "ூ"c
                        MeI = 0
                        UI = 0
                    Else
                        e.KeyChar = ""
                    End If
                Case "p"
                    If UI <> 0 Then
                        e.KeyChar = ""
                        MeI = 0
                        UI = 0
                    End If
                    ' After "c" both UI and MeI are 0. So "c", "p" skips the first block, fails
                    ' this test, and the Else swallows the "p".
                    If MeI <> 0 And TuI = 0 Then
                        e.KeyChar = "ி"c
                        MeI = 0
                        UI = 0
                    Else
                        e.KeyChar = ""
                    End If
                Case "P"
                    If UI <> 0 Then
                        e.KeyChar = ""
                        MeI = 0
                        UI = 0
                    End If
                    ' Worked example: "t", "P" gives வ and then ீ. MeI is then 0, so a following
                    ' "h" writes nothing.
                    If MeI <> 0 And TuI = 0 Then
                        e.KeyChar = "ீ"c
                        MeI = 0
                        UI = 0
                    Else
                        e.KeyChar = ""
                    End If
                Case "a"
                    ' Worked example: "a" writes ய with MeI 1. "n", "a" writes யே. "a", "p" gives
                    ' யி over two presses.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ய"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "யெ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "யே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "யை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                ' UI is set to 1 and then back to 0 two lines later, so the net result is UI 0 and
                ' MeI 0. The u-form syllable takes no further sign, and TuI is not reset.
                Case "A"
                    ' TuI is left alone here. So "b", "A" writes யு and keeps TuI 1, and the next
                    ' "f" comes out as கெ.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "யு"
                    UI = 1
                    MeI = 0
                    UI = 0
                ' "b" only records TuI 1. MeI is left as it is, and the sign is applied by the
                ' next consonant key.
                Case "b"
                    ' Each prefix key overwrites TuI, so "n", "b" leaves TuI 1 and only the e sign
                    ' reaches the next consonant.
                    e.KeyChar = ""
                    TuI = 1
                Case "B"
                    ' The cluster takes prefix signs like a single consonant. "b", "B" writes
                    ' க்ஷெ, and "B", "P" gives க்ஷ then ீ.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "க்ஷ"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "க்ஷெ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "க்ஷே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "க்ஷை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                Case "c"
                    ' The net effect leaves UI and MeI both at 0. So a ";" after உ passes both of
                    ' its tests and is typed as a literal semicolon.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "உ"
                    UI = 1
                    MeI = 0
                    UI = 0
                Case "C"
                    ' This writes ஊ like "c" writes உ. A prefix sign pending in TuI is not cleared
                    ' and applies to the next consonant key.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "ஊ"
                    UI = 1
                    MeI = 0
                    UI = 0
                Case "d"
                    ' Worked example: "d" writes ன. "i", "d" writes னை with MeI 0. "d", "h" writes
                    ' ன then ா.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ன"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "னெ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "னே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "னை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                ' Unlike "A", this branch leaves MeI at 1, so a following sign key or "h" still
                ' attaches to னு.
                Case "D"
                    ' With MeI left at 1, "D", "p" gives னு followed by ி, and "D", "h" gives னு
                    ' followed by ா.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "னு"
                    UI = 1
                    MeI = 1
                    UI = 0
                Case "e"
                    ' Worked example: "e" writes ந with MeI 1. "b", "e" writes நெ. "e", ";" gives
                    ' ந followed by ்.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ந"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "நெ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "நே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "நை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                Case "E"
                    ' Like "D", MeI stays 1. So "E", "h" writes நு and then ா.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "நு"
                    UI = 1
                    MeI = 1
                    UI = 0
                Case "f"
                    ' Worked example: "f" writes க. "n", "f" writes கே. "n", "f", "h" writes கே
                    ' and then ா, with all three fields at 0 afterwards.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "க"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "கெ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "கே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "கை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                Case "F"
                    ' MeI is 0 after கு, so a following sign key or "h" is swallowed.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "கு"
                    UI = 1
                    MeI = 0
                    UI = 0
                ' Worked example: "g" writes ப with MeI 1, and "p" then adds ி. Alternatively,
                ' "b", "g", "h" writes பெ then ா, and all three fields end at 0.
                Case "g"
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ப"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "பெ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "பே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "பை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                Case "G"
                    ' This writes ழு whatever TuI holds. A pending prefix sign stays in TuI for
                    ' the next consonant key.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "ழு"
                    UI = 1
                    MeI = 0
                    UI = 0
                ' If an independent vowel came last, the key writes nothing and the method leaves
                ' before the TextBox2 update. After a consonant, ா is written and all three fields
                ' reset, so a second "h" adds nothing. This branch also clears TuI, which discards
                ' a prefix sign pending from "b", "n" or "i".
                Case "h"
                    If UI <> 0 Then
                        e.KeyChar = ""
                        Exit Sub
                    End If
                    ' Worked example: "f", "b", "h" writes க and then ா, and clears the TuI 1 left
                    ' by "b". The e sign never appears.
                    If MeI <> 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ா"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else
                        ' This is reached when MeI is 0, for example after "F" or a digit. The "h"
                        ' is swallowed and all three fields stay as they were.
                        e.KeyChar = ""
                    End If
                Case "H"
                    ' Worked example: "H" writes ழ. "i", "H" writes ழை. "H", "{" gives ழ and then
                    ' ூ.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ழ"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ழெ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ழே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ழை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                ' "i" records the ai prefix as TuI 3, and "n" records ee as TuI 2.
                Case "i"
                    ' Worked example: "i", "t" writes வை with MeI 0, so no later sign key attaches
                    ' to it.
                    e.KeyChar = ""
                    TuI = 3
                Case "I"
                    ' This writes ஐ through SelectedText, unlike the first layout, which uses the
                    ' key press. ShiftKey is not touched here.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "ஐ"
                    UI = 1
                    MeI = 0
                    UI = 0
                Case "j"
                    ' Worked example: "j" writes த. "b", "j" writes தெ. "j", "P" gives த and then
                    ' ீ.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "த"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "தெ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "தே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "தை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                Case "J"
                    ' MeI is 0 after து, so "J", "h" writes து and nothing more.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "து"
                    UI = 1
                    MeI = 0
                    UI = 0
                Case "k"
                    ' Worked example: "k" writes ம. "n", "k" writes மே. "k", ";" gives ம followed
                    ' by ்.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ம"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "மெ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "மே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "மை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                Case "K"
                    ' This writes மு whatever is pending. Like "J", it leaves MeI at 0.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "மு"
                    UI = 1
                    MeI = 0
                    UI = 0
                Case "l"
                    ' Worked example: "l" writes ட. "i", "l" writes டை. "l", "p" gives ட and then
                    ' ி.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ட"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "டெ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "டே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "டை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                Case "L"
                    ' This writes டு and leaves TuI as it was, so a pending prefix sign waits for
                    ' the next consonant.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "டு"
                    UI = 1
                    MeI = 0
                    UI = 0
                Case "m"
                    ' Unlike the first layout, அ goes in through SelectedText and UI ends at 0. A
                    ' sign key after அ is blocked by its MeI test rather than by UI.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "அ"
                    UI = 1
                    MeI = 0
                    UI = 0
                Case "M"
                    ' This writes ஆ. Any TuI prefix remains pending, as with the other vowel keys
                    ' that do not reset TuI.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "ஆ"
                    UI = 1
                    MeI = 0
                    UI = 0
                Case "n"
                    ' "n" only records TuI 2. MeI stays as it was, so "f", "n", "h" still writes ா
                    ' after க and drops the ee prefix.
                    e.KeyChar = ""
                    TuI = 2
                Case "N"
                    ' Unlike the first layout, "N" here writes சூ whatever TuI holds and does not
                    ' exit early.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "சூ"
                    UI = 1
                    MeI = 0
                    UI = 0
                Case "o"
                    ' This writes டி regardless of the fields. Any TuI prefix stays pending for
                    ' the next consonant.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "டி"
                    UI = 1
                    MeI = 0
                    UI = 0
                Case "O"
                    ' This writes டீ in one press, with no ShiftKey condition in this layout.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "டீ"
                    UI = 1
                    MeI = 0
                    UI = 0
                Case "q"
                    ' This writes ணு whatever TuI holds. The bare ண comes from "z".
                    e.KeyChar = ""
                    rtBox1.SelectedText = "ணு"
                    UI = 1
                    MeI = 0
                    UI = 0
                Case "Q"
                    ' With no ShiftKey test here, "Q" writes ஶ on every press. "n", "Q" writes ஶே.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஶ"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஶெ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஶே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஶை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                Case "r"
                    ' Worked example: "r" writes ச. "b", "r" writes செ. "r", "{" gives ச and then
                    ' ூ.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ச"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "செ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "சே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "சை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                Case "R"
                    ' This writes சு and leaves MeI at 0, so a following "p" is swallowed.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "சு"
                    UI = 1
                    MeI = 0
                    UI = 0
                Case "s"
                    ' Worked example: "s" writes ள. "i", "s" writes ளை. "s", "[" gives ள and then
                    ' ு.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ள"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ளெ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ளே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ளை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                Case "S"
                    ' This writes ளு and leaves MeI 0. TuI is left as it was.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "ளு"
                    UI = 1
                    MeI = 0
                    UI = 0
                Case "t"
                    ' Worked example: "t" writes வ. "n", "t" writes வே. "t", "h" gives வ and then
                    ' ா.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "வ"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "வெ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "வே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "வை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                Case "T"
                    ' This writes கூ in one press. Afterwards MeI is 0, so no sign attaches.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "கூ"
                    UI = 1
                    MeI = 0
                    UI = 0
                Case "u"
                    ' Worked example: "u" writes ர. "i", "u" writes ரை. "u", "P" gives ர and then
                    ' ீ.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ர"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ரெ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ரே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ரை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                ' "U" and "W" leave MeI at 1 after their u-form syllable, so a following sign key
                ' still attaches to it.
                Case "U"
                    ' TuI is untouched here, so "b", "U" writes ரு and keeps the e prefix for the
                    ' next consonant.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "ரு"
                    MeI = 1
                    UI = 0
                ' UI is left at 1 after the independent vowels எ, ஏ, ஒ, ஓ, இ, ஈ and after ஃ. While
                ' UI is 1, the next sign key writes nothing and "h" exits early. A consonant key
                ' sets UI back to 0.
                Case "v"
                    ' Worked example: "v", "p" writes எ and then nothing. The UI test clears UI
                    ' and MeI, and "p" falls to its Else.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "எ"
                    UI = 1
                    TuI = 0
                    MeI = 0
                Case "V"
                    ' This writes ஏ and, like "v", clears any TuI prefix instead of keeping it.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "ஏ"
                    UI = 1
                    TuI = 0
                    MeI = 0
                Case "w"
                    ' Worked example: "w" writes ற. "b", "w" writes றெ. "w", ";" gives ற followed
                    ' by ்.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ற"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "றெ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "றே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "றை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                Case "W"
                    ' MeI is left at 1, so "W", "h" writes று and then ா.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "று"
                    MeI = 1
                    UI = 0
                Case "y"
                    ' Worked example: "y" writes ல. "n", "y" writes லே. "y", "{" gives ல and then
                    ' ூ.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ல"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "லெ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "லே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "லை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                Case "Y"
                    ' Like "U" and "W", MeI stays 1, so "Y", "p" gives லு followed by ி.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "லு"
                    MeI = 1
                    UI = 0
                Case "x"
                    ' This writes ஒ with UI 1. A following "h" then leaves through its early exit,
                    ' writing nothing.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "ஒ"
                    UI = 1
                    TuI = 0
                    MeI = 0
                Case "X"
                    ' This writes ஓ. It clears TuI, so "b", "X" writes only ஓ.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "ஓ"
                    UI = 1
                    TuI = 0
                    MeI = 0
                Case "z"
                    ' Worked example: "z" writes ண. "i", "z" writes ணை. "z", "P" gives ண and then
                    ' ீ.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ண"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ணெ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ணே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ணை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                Case "Z"
                    ' Worked example: "Z" writes ஷ. "b", "Z" writes ஷெ. "Z", ";" gives ஷ followed
                    ' by ்.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஷ"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஷெ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஷே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஷை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                Case ","
                    ' This writes இ and sets UI 1, so a ";" typed next writes nothing instead of
                    ' adding ்.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "இ"
                    UI = 1
                    TuI = 0
                    MeI = 0
                Case "<"
                    ' This writes ஈ and, like ",", clears any prefix pending in TuI.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "ஈ"
                    UI = 1
                    TuI = 0
                    MeI = 0
                ' Punctuation, digits and symbols clear all three fields, so a pending prefix sign
                ' is dropped.
                Case "."
                    ' Worked example: "b", "." writes a comma and clears TuI, so the e prefix
                    ' never reaches a consonant.
                    e.KeyChar = ""
                    rtBox1.SelectedText = ","
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case ">"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "?"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "/"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "."
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "?"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "-"
                    MeI = 0
                    UI = 0
                    TuI = 0
                ' ஃ goes in through e.KeyChar rather than SelectedText.
                Case "`"
                    ' With UI 1 after ஃ, a following "h" takes the early exit, and a sign key
                    ' writes nothing.
                    e.KeyChar = "ஃ"c
                    UI = 1
                    TuI = 0
                    MeI = 0
                Case "~"
                    ' This writes ௰ and clears all three fields, like the punctuation keys.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "௰"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "1"
                    ' Unlike the first layout, "1" here always writes its digit, even with a
                    ' prefix pending.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "1"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "!"
                    ' Worked example: "!" writes ஸ. "n", "!" writes ஸே. "!", "p" gives ஸ and then
                    ' ி.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஸ"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஸெ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஸே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஸை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    End If
                Case "2"
                    ' The digit and symbol keys from here on write the same characters as the
                    ' first layout. They clear MeI, UI and TuI where that layout clears ResKey.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "2"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "@"
                    ' This writes ௱ and clears all fields, so no sign attaches to it.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "௱"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "3"
                    ' This writes the digit and drops any prefix in TuI.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "3"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "#"
                    ' This writes ௲ and clears all three fields.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "௲"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "4"
                    ' This writes the digit, with the fields cleared.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "4"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "$"
                    ' Worked example: "$" writes ஜ. "i", "$" writes ஜை. "$", "{" gives ஜ and then
                    ' ூ.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஜ"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஜெ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஜே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஜை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                Case "5"
                    ' This writes the digit and clears all fields.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "5"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "%"
                    ' This writes ௳ and clears all three fields.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "௳"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "6"
                    ' This writes the digit, with the fields cleared.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "6"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "^"
                    ' This writes ௴ and clears all three fields.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "௴"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "7"
                    ' This writes the digit and clears all fields.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "7"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "&"
                    ' This writes ௐ and clears all three fields.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "ௐ"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "8"
                    ' This writes the digit and clears all fields.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "8"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "*"
                    ' This writes ௵ and clears all three fields.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "௵"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "9"
                    ' This writes the digit and clears all fields.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "9"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "("
                    ' This writes ௶ and clears all three fields.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "௶"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "0"
                    ' This writes the digit and clears all fields.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "0"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case ")"
                    ' This writes ௷ and clears all three fields.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "௷"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "-"
                    ' This writes ௸ and clears all three fields.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "௸"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "_"
                    ' Clearing MeI after ஸ்ரீ means no sign key or "h" attaches to the sequence.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "ஸ்ரீ"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "="
                    ' This writes ௹ and clears all three fields.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "௹"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "+"
                    ' This writes ௺ and clears all three fields.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "௺"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "\"
                    ' This writes ௩ and clears all three fields.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "௩"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "|"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "௺"
                    MeI = 0
                    UI = 0
                    TuI = 0
                Case "]"
                    ' Worked example: "]" writes ஹ. "b", "]" writes ஹெ. "]", "P" gives ஹ and then
                    ' ீ.
                    If TuI = 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஹ"
                        MeI = 1
                        UI = 0
                    ElseIf TuI = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஹெ"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஹே"
                        MeI = 1
                        UI = 0
                        TuI = 0
                    ElseIf TuI = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ஹை"
                        MeI = 0
                        UI = 0
                        TuI = 0
                    Else

                    End If
                Case "}"
                    ' This writes ₨ and clears all three fields.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "₨"
                    MeI = 0
                    UI = 0
                    TuI = 0
            End Select
        ElseIf CheckBox2.Checked = True Then
            ' Legacy-font layout. It uses the same ResKey states and key sequences as the first
            ' layout, but writes the character codes of a legacy Tamil font. The stored text reads
            ' as Tamil only when shown in that font. For the ai, e and ee states (4, 5, 6), the
            ' output is the sign key's own letter followed by the consonant's code. The sign
            ' therefore comes first in the stored text, whereas the Unicode layout stores the sign
            ' after the consonant.
            Select Case e.KeyChar
                ' This sets the same state 1 as the first layout. Each consonant's ResKey = 1
                ' block writes its own code for the virama form: "f" gives ¡, while "t" gives the
                ' two characters t;.
                Case ";"
                    ResKey = 1
                    e.KeyChar = ""
                ' The empty case lets ":" be typed as itself. Unlike Case Else, TextBox2 is still
                ' updated with the unchanged ResKey.
                Case ":"
                Case "'"
                    ' Worked example: "'" writes ‡ and leaves 0. ";", "'" writes §. "i", "'"
                    ' writes i‡. With ShiftKey at 1, the apostrophe is typed unchanged.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "‡"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "§"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "À"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "†"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "i‡"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "b‡"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "n‡"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "¼"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "½"
                        ResKey = -1
                    End If
                Case """"
                    ' Worked example: """" writes P. "[", """" writes |. "b", """" writes bP with
                    ' ResKey 0.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "P"
                        ResKey = 0
                    End If
                    If ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Š"
                        ResKey = -1
                    End If
                    If ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Á"
                        ResKey = -1
                    End If
                    If ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Ø"
                        ResKey = -1
                    End If
                    If ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "iP"
                        ResKey = -1
                    End If
                    If ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "bP"
                        ResKey = 0
                    End If
                    If ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "nP"
                        ResKey = 0
                    End If
                    If ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "|"
                        ResKey = -1
                    End If
                    If ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ú"
                        ResKey = -1
                    End If
                Case "["
                    ' This records the same state 7 as the first layout. The following consonant
                    ' key picks its own code for the u form.
                    ResKey = 7
                    e.KeyChar = ""
                Case "{"
                    ' This records state 8. For example, "{", "f" then writes T.
                    ResKey = 8
                    e.KeyChar = ""
                Case "a"
                    ' With nothing pending, "a" writes a. Since ResKey is then 0, an "h" is typed
                    ' as h, so "a", "h" stores the two codes ah.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "a"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Œ"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Æ"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "p"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ia"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ba"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "na"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "í"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ô"
                        ResKey = -1
                    End If
                Case "A"
                    ' With ShiftKey at 1, this writes í, the same code as "[", "a". Otherwise the
                    ' capital A is typed as itself.
                    If ShiftKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "í"
                        ResKey = -1
                    End If
                Case "b"
                    ' Worked example: "b", "k" writes bk and leaves ResKey 0.
                    ResKey = 5
                    e.KeyChar = ""
                Case "B"
                    ' Worked example: "B" writes B. ";", "B" writes º. "i", "B" writes iB.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "B"
                        ResKey = 0
                    End If
                    If ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "º"
                        ResKey = -1
                    End If
                    If ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ø"
                        ResKey = -1
                    End If
                    If ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ì"
                        ResKey = -1
                    End If
                    If ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "iB"
                        ResKey = -1
                    End If
                    If ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "bB"
                        ResKey = 0
                    End If
                    If ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "nB"
                        ResKey = 0
                    End If
                    ' In this branch the u and uu forms are written as two codes: the consonant's
                    ' code followed by a second code.
                    If ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "B&"
                        ResKey = -1
                    End If
                    If ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "B]"
                        ResKey = -1
                    End If
                Case "c"
                    ' The output matches the key, but going through SelectedText also clears
                    ' ResKey, so a pending sign is dropped.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "c"
                    ResKey = -1
                Case "C"
                    ' This writes C through SelectedText and discards any pending sign.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "C"
                    ResKey = -1
                Case "d"
                    ' As in the first layout, the bare block has no ShiftKey test. With ShiftKey
                    ' at 1 and a sign pending, no block fires, "d" is typed as itself, and ResKey
                    ' keeps the sign.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "d"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "‹"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Å"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Ü"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "id"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "bd"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "nd"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "D"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "}"
                        ResKey = -1
                    End If
                Case "D"
                    ' With ShiftKey at 1, this writes D, the same code as "[", "d".
                    If ShiftKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "D"
                        ResKey = -1
                    End If
                Case "e"
                    ' Worked example: "e" writes e. ";", "e" writes ª. "{", "e" writes ü.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "e"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ª"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Ã"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Ú"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ie"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "be"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ne"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "E"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ü"
                        ResKey = -1
                    End If
                Case "E"
                    ' With ShiftKey at 1, this writes E, the same code as "[", "e".
                    If ShiftKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "E"
                        ResKey = -1
                    End If
                Case "f"
                    ' Worked example: ";", "f" writes ¡. "{", "f" writes T, which is also the code
                    ' the "T" key writes.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "f"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "¡"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "»"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Ñ"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "if"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "bf"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "nf"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "F"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "T"
                        ResKey = -1
                    End If
                Case "F"
                    ' With ShiftKey at 1, this writes F, the same code as "[", "f".
                    If ShiftKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "F"
                        ResKey = -1
                    End If
                Case "g"
                    ' Worked example: "g" writes g. "P", "g" writes Õ. "[", "g" writes ò.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "g"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "¥"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ã"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Õ"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ig"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "bg"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ng"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ò"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ó"
                        ResKey = -1
                    End If
                Case "G"
                    ' This writes G whatever is pending. It is the same code that "[", "H" writes.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "G"
                    ResKey = -1
                ' After a consonant, "h" goes through as itself. So "b", "f", "h" stores "bf"
                ' followed by "h".
                Case "h"
                    ' With a sign pending, the Else swallows "h" and keeps the sign, as in the
                    ' first layout.
                    If ResKey = 0 Then
                        e.KeyChar = "h"c
                        ResKey = -1
                    Else
                        e.KeyChar = ""
                    End If
                Case "H"
                    ' Worked example: "H" writes H. ";", "H" writes œ. "{", "H" writes >.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "H"
                        ResKey = 0
                    End If
                    If ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "œ"
                        ResKey = -1
                    End If
                    If ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Ê"
                        ResKey = -1
                    End If
                    If ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "æ"
                        ResKey = -1
                    End If
                    If ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "iH"
                        ResKey = -1
                    End If
                    If ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "bH"
                        ResKey = 0
                    End If
                    If ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "nH"
                        ResKey = 0
                    End If
                    If ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "G"
                        ResKey = -1
                    End If
                    If ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = ">"
                        ResKey = -1
                    End If
                Case "i"
                    ' Worked example: "i", "j" writes ij and ends at -1, so an "h" after it is
                    ' swallowed.
                    ResKey = 4
                    e.KeyChar = ""
                ' "I", "m" and "M" go through as themselves. They clear ResKey and reset ShiftKey
                ' to 0.
                Case "I"
                    e.KeyChar = "I"c
                    ResKey = -1
                    ShiftKey = 0
                Case "j"
                    ' Worked example: "j" writes j. "p", "j" writes â. "{", "j" writes ö.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "j"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "¤"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "â"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Ô"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ij"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "bj"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "nj"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "J"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ö"
                        ResKey = -1
                    End If
                Case "J"
                    ' This writes J, the same code as "[", "j", and clears ResKey.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "J"
                    ResKey = -1
                Case "k"
                    ' Worked example: "k" writes k. ";", "k" writes «. "{", "k" writes _.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "k"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "«"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Ä"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Û"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ik"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "bk"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "nk"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "K"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "_"
                        ResKey = -1
                    End If
                Case "K"
                    ' This writes K whatever is pending, the same code as "[", "k".
                    e.KeyChar = ""
                    rtBox1.SelectedText = "K"
                    ResKey = -1
                Case "l"
                    ' Worked example: "p", "l" writes o, the same code the "o" key writes. "P",
                    ' "l" writes O.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "l"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "£"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "o"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "O"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "il"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "bl"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "nl"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "L"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "^"
                        ResKey = -1
                    End If
                Case "L"
                    ' This writes L, matching "[", "l", and clears ResKey.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "L"
                    ResKey = -1
                Case "m"
                    e.KeyChar = "m"c
                    ResKey = -1
                    ShiftKey = 0
                Case "M"
                    e.KeyChar = "M"c
                    ResKey = -1
                    ShiftKey = 0
                Case "n"
                    ' Worked example: "n", "g" writes ng with ResKey 0, and an "h" then follows as
                    ' h.
                    ResKey = 6
                    e.KeyChar = ""
                Case "N"
                    ' This writes N, the same code that "{", "r" writes. With a sign pending,
                    ' nothing is written.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "N"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "o"
                    ' Worked example: with 5 pending from "b", the second block writes o and
                    ' clears the sign. With ShiftKey at 1, the lines after the Ifs swallow the
                    ' key.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "o"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey >= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "o"
                        ResKey = -1
                    End If
                    e.KeyChar = ""
                    ResKey = -1
                ' A code is written only while ShiftKey is 1 and no sign is pending. Every other
                ' case writes nothing and clears ResKey.
                Case "O"
                    If ShiftKey = 1 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "˜"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "p"
                    ' Worked example: "p", "r" writes á. "p", "t" writes É.
                    ResKey = 2
                    e.KeyChar = ""
                Case "P"
                    ' Worked example: "P", "r" writes Ó. "P", "u" writes ß.
                    ResKey = 3
                    e.KeyChar = ""
                Case "q"
                    ' This writes Q, which is also the ResKey 7 output of "z". With a sign
                    ' pending, the Else keeps that sign.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Q"
                        ResKey = -1
                    Else
                        e.KeyChar = ""
                    End If
                ' "Q" writes nothing in this layout and drops any pending sign.
                Case "Q"
                    e.KeyChar = ""
                    ResKey = -1
                Case "r"
                    ' Worked example: "r" writes r. ";", "r" writes ¢. "{", "r" writes N.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "r"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "¢"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "á"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Ó"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ir"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "br"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "nr"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "R"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "N"
                        ResKey = -1
                    End If
                Case "R"
                    ' The lines after the If clear ResKey on every path. So "b", "R" writes
                    ' nothing and loses the e sign.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "R"
                        ResKey = -1
                    End If
                    e.KeyChar = ""
                    ResKey = -1
                Case "s"
                    ' Worked example: "s" writes s. ";", "s" writes Ÿ. "{", "s" writes q.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "s"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Ÿ"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Ë"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ç"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "is"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "bs"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ns"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "S"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "q"
                        ResKey = -1
                    End If
                Case "S"
                    ' This writes S, the same code as "[", "s". The Else clears a pending sign
                    ' without writing.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "S"
                        ResKey = -1
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "t"
                    ' With ";" pending, "t" writes the two characters t;, the same pair the keys
                    ' would give typed literally. The other consonants write a single code there.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "t"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "t;"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "É"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "å"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "it"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "bt"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "nt"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "î"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ñ"
                        ResKey = -1
                    End If
                Case "T"
                    ' This writes T, which "{", "f" also produces, and exits before the TextBox2
                    ' update.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "T"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "u"
                    ' Worked example: "u" writes u. ";", "u" writes ®. "{", "u" writes %.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "u"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "®"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Ç"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ß"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "iu"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "bu"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "nu"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "U"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "%"
                        ResKey = -1
                    End If
                Case "U"
                    ' This writes U, the same code as "[", "u". With a sign pending, the press
                    ' writes nothing.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "U"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "v"
                    ' This writes v with nothing pending. A pending sign is cleared without
                    ' output.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "v"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "V"
                    ' This writes V with nothing pending, following the same rule as "v".
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "V"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "w"
                    ' Worked example: "w" writes w. ";", "w" writes ‰. "{", "w" writes ù.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "w"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "‰"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "¿"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Ö"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "iw"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "bw"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "nw"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "W"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ù"
                        ResKey = -1
                    End If
                Case "W"
                    ' This writes W, matching "[", "w". A pending sign blocks it and is cleared.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "W"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "y"
                    ' Worked example: "y" writes y. ";", "y" writes š. "{", "y" writes ÿ.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "y"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "š"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "È"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ä"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "iy"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "by"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ny"
                        ResKey = 0
                    End If
                    If ShiftKey = 0 And ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Y"
                        ResKey = -1
                    End If
                    If ShiftKey = 0 And ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ÿ"
                        ResKey = -1
                    End If
                Case "Y"
                    ' This writes Y, the same code as "[", "y", and then exits.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Y"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "x"
                    ' This writes x only with nothing pending. "b", "x" writes nothing and clears
                    ' 5.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "x"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "X"
                    ' This writes X with nothing pending, by the same rule as "x".
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "X"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "z"
                    ' Worked example: "z" writes z. ";", "z" writes ©. "[", "z" writes Q, the same
                    ' code "q" writes.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "z"
                        ResKey = 0
                    End If
                    If ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "©"
                        ResKey = -1
                    End If
                    If ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Â"
                        ResKey = -1
                    End If
                    If ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Ù"
                        ResKey = -1
                    End If
                    If ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "iz"
                        ResKey = -1
                    End If
                    If ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "bz"
                        ResKey = 0
                    End If
                    If ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "nz"
                        ResKey = 0
                    End If
                    If ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Q"
                        ResKey = -1
                    End If
                    If ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "û"
                        ResKey = -1
                    End If
                Case "Z"
                    ' Only the bare code is available for this key. With a sign pending, the press
                    ' writes nothing and clears ResKey, so "b", "Z" loses the e sign.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "‚"
                        ResKey = 0
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case ","
                    ' This writes ï with nothing pending. A bare consonant's 0 also passes the
                    ' test.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ï"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "<"
                    ' This writes the < character itself, but through SelectedText, so a pending
                    ' sign blocks it.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "<"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "."
                    ' The comma written here goes in through SelectedText and is not handled again
                    ' as a "," press.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = ","
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case ">"
                    ' This writes a question mark with nothing pending, like the first layout.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "?"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "/"
                    ' This writes a full stop with nothing pending.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "."
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "?"
                    ' This writes a hyphen. The "-" case writes a hyphen as well in this layout.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "-"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "`"
                    ' This writes a tilde. Since SelectedText raises no KeyPress, it is not
                    ' remapped again by the "~" case.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "~"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "~"
                    ' This writes an asterisk with nothing pending, and clears a pending sign
                    ' otherwise.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "*"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "1"
                    ' "1" swallows the press when a sign is pending. The other digits always
                    ' write.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "1"
                        ResKey = -1
                        Exit Sub
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "!"
                    ' "!" writes [ as text. That text is not processed as a "[" press, so it does
                    ' not set ResKey 7.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "["
                        ResKey = 0
                    End If
                    If ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Þ"
                        ResKey = -1
                    End If
                    If ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Ì"
                        ResKey = -1
                    End If
                    If ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "è"
                        ResKey = -1
                    End If
                    If ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "i["
                        ResKey = -1
                    End If
                    If ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "b["
                        ResKey = 0
                    End If
                    If ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "n["
                        ResKey = 0
                    End If
                    If ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "[&"
                        ResKey = -1
                    End If
                    If ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "[]"
                        ResKey = -1
                    End If
                Case "2"
                    ' From here the digits write themselves through SelectedText, which also
                    ' clears ResKey.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "2"
                    ResKey = -1
                Case "@"
                    ' ChrW builds the single character for that numeric code point, and it is
                    ' inserted like any other output.
                    e.KeyChar = ""
                    rtBox1.SelectedText = ChrW(8220)
                    ResKey = -1
                Case "3"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "3"
                    ResKey = -1
                Case "#"
                    ' This writes a percent sign, which differs from the first layout's output for
                    ' "#".
                    e.KeyChar = ""
                    rtBox1.SelectedText = "%"
                    ResKey = -1
                Case "4"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "4"
                    ResKey = -1
                Case "$"
                    ' "$" is a consonant key with all nine states. "$" writes #, ";", "$" writes
                    ' {, and "[", "$" writes #&.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "#"
                        ResKey = 0
                    End If
                    If ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "{"
                        ResKey = -1
                    End If
                    If ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Í"
                        ResKey = -1
                    End If
                    If ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "é"
                        ResKey = -1
                    End If
                    If ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "i#"
                        ResKey = -1
                    End If
                    If ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "b#"
                        ResKey = 0
                    End If
                    If ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "n#"
                        ResKey = 0
                    End If
                    If ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "#&"
                        ResKey = -1
                    End If
                    If ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "#]"
                        ResKey = -1
                    End If
                Case "5"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "5"
                    ResKey = -1
                Case "%"
                    ' This writes an ampersand whatever is pending.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "&"
                    ResKey = -1
                Case "6"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "6"
                    ResKey = -1
                Case "^"
                    ' This writes a closing square bracket and clears any sign.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "]"
                    ResKey = -1
                Case "7"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "7"
                    ResKey = -1
                Case "&"
                    ' Unlike the first layout, where "&" writes a symbol, here it is a consonant
                    ' key. "&" writes õ, and "i", "&" writes iõ.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "õ"
                        ResKey = 0
                    End If
                    If ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Z"
                        ResKey = -1
                    End If
                    If ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Î"
                        ResKey = -1
                    End If
                    If ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ê"
                        ResKey = -1
                    End If
                    If ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "iõ"
                        ResKey = -1
                    End If
                    If ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "bõ"
                        ResKey = 0
                    End If
                    If ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "nõ"
                        ResKey = 0
                    End If
                    If ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "õ&"
                        ResKey = -1
                    End If
                    If ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "õ]"
                        ResKey = -1
                    End If
                Case "8"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "8"
                    ResKey = -1
                Case "*"
                    ' This writes a closing single quotation mark and clears ResKey.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "’"
                    ResKey = -1
                Case "9"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "9"
                    ResKey = -1
                Case "("
                    ' This writes the parenthesis itself but, through SelectedText, also drops a
                    ' pending sign.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "("
                    ResKey = -1
                Case "0"
                    e.KeyChar = ""
                    rtBox1.SelectedText = "0"
                    ResKey = -1
                Case ")"
                    ' This writes the closing parenthesis and clears ResKey.
                    e.KeyChar = ""
                    rtBox1.SelectedText = ")"
                    ResKey = -1
                Case "-"
                    ' This writes a hyphen and clears ResKey.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "-"
                    ResKey = -1
                Case "_"
                    ' This writes a dollar sign and clears any pending sign.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "$"
                    ResKey = -1
                Case "="
                    ' This writes the equals sign itself and clears ResKey.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "="
                    ResKey = -1
                Case "+"
                    ' "+" is a consonant key here. "+" writes ™, ";", "+" writes •, and "[", "+"
                    ' writes ™&.
                    If ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "™"
                        ResKey = 0
                    End If
                    If ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "•"
                        ResKey = -1
                    End If
                    If ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "र"
                        ResKey = -1
                    End If
                    If ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "—"
                        ResKey = -1
                    End If
                    If ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "i™"
                        ResKey = -1
                    End If
                    If ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "b™"
                        ResKey = 0
                    End If
                    If ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "n™"
                        ResKey = 0
                    End If
                    If ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "™&"
                        ResKey = -1
                    End If
                    If ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "™]"
                        ResKey = -1
                    End If
                Case "\"
                    ' -1 and 0 are the only values at or below zero that this method assigns to
                    ' ResKey.
                    If ResKey = -1 Or ResKey = 0 Then
                        ' Worked example: "\" writes A and leaves 0. ";", "\" writes à. "b", "\"
                        ' writes bA.
                        e.KeyChar = ""
                        rtBox1.SelectedText = "A"
                        ResKey = 0
                    End If
                    If ResKey = 1 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "à"
                        ResKey = -1
                    End If
                    If ResKey = 2 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Ï"
                        ResKey = -1
                    End If
                    If ResKey = 3 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "ë"
                        ResKey = -1
                    End If
                    If ResKey = 4 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "iA"
                        ResKey = -1
                    End If
                    If ResKey = 5 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "bA"
                        ResKey = 0
                    End If
                    If ResKey = 6 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "nA"
                        ResKey = 0
                    End If
                    If ResKey = 7 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "A&"
                        ResKey = -1
                    End If
                    If ResKey = 8 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "A]"
                        ResKey = -1
                    End If
                Case "|"
                    ' ChrW turns the number into one character. It is written whatever is pending,
                    ' and ResKey is cleared.
                    e.KeyChar = ""
                    rtBox1.SelectedText = ChrW(8222)
                    ResKey = -1
                Case "]"
                    ' Only the bare code exists for this key. With ShiftKey at 1 or a sign
                    ' pending, the Else swallows the press and clears ResKey.
                    If ShiftKey = 0 And ResKey <= 0 Then
                        e.KeyChar = ""
                        rtBox1.SelectedText = "Ü"
                        ResKey = 0
                    Else
                        e.KeyChar = ""
                        ResKey = -1
                    End If
                Case "}"
                    ' This writes ௳ as one character and clears any pending sign.
                    e.KeyChar = ""
                    rtBox1.SelectedText = "௳"
                    ResKey = -1
                Case " "
                    ' The space is typed unchanged, and ResKey becomes -1, so a sign key pressed
                    ' just before is lost.
                    ResKey = -1
                Case Else
                    ' An unlisted key, including Enter and Backspace, passes through unchanged.
                    ' The Exit Sub leaves TextBox2 showing its earlier number.
                    ResKey = -1
                    Exit Sub
            End Select
        Else
            ' With no layout checked, the key press is left as it came and TextBox2 is not
            ' updated.
            Exit Sub
        End If
        ' Shows the pending state as a number: for example -1 while nothing is pending, 5 after
        ' "b", 0 after a bare consonant.
        TextBox2.Text = ResKey
    End Sub

End Class
