Partial Public Class frmNewTamilNote
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Drags the whole window, as GroupBox1_MouseMove drags its panel.
    ''' </summary>
    Private Sub MoveForm()
        ReleaseCapture()
        SendMessage(Me.Handle, WM_NCLBUTTONDOWN, HTCAPTION, 0)
    End Sub

    ''' <summary>
    ''' Reads one value of Settingsini, the empty text when it is missing.
    ''' </summary>
    Private Function ReadSetting(ByVal section As String, ByVal key As String) As String
        Dim TempTxt As String = New String(vbNullChar, 1024)
        Dim res As Long = GetPrivateProfileString(section, key, "", TempTxt, 1024, Settingsini)
        Return Microsoft.VisualBasic.Left(TempTxt, res)
    End Function

    ''' <summary>
    ''' Lists the startup documents, [AutoLoad] keys 1 to Count, by their file names.
    ''' </summary>
    Private Sub LoadALlist()
        For i As Integer = 1 To Val(ReadSetting("AutoLoad", "Count"))
            ALoSaveList.Items.Add(IO.Path.GetFileName(ReadSetting("AutoLoad", i)))
        Next
    End Sub

    ''' <summary>
    ''' Turns the item's layout (CheckBox1, LtType2, CheckBox2 in menu order) on or off and the other
    ''' two off, so one layout rules at a time; each item's tick follows its layout.
    ''' </summary>
    Private Sub LayoutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnicodeTamilOnOffToolStripMenuItem.Click, TamilUnicodeType2ToolStripMenuItem.Click, LtTmFontOnOffToolStripMenuItem.Click
        Dim items() As ToolStripMenuItem = {UnicodeTamilOnOffToolStripMenuItem, TamilUnicodeType2ToolStripMenuItem, LtTmFontOnOffToolStripMenuItem}
        Dim layouts() As CheckBox = {CheckBox1, LtType2, CheckBox2}
        Dim turnOn As Boolean = Not layouts(Array.IndexOf(items, sender)).Checked
        For i As Integer = 0 To 2
            layouts(i).Checked = turnOn And items(i) Is sender
            items(i).Checked = layouts(i).Checked
        Next
        KeyStatus.Text = "Tamil typing is :" + IIf(turnOn, " ON", " OFF")
    End Sub

    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        SaveTool()
    End Sub

    Private Sub ChangeEncodingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChangeEncodingToolStripMenuItem.Click, Button20.Click
        OpenType.Visible = True
        GroupBox1.Visible = False
        SettingGroup.Visible = False
        FindGroup.Visible = False
        txtOpen.Visible = False
    End Sub

    ''' <summary>
    ''' Each encoding radio holds in its Tag the name saveEncode and OpenEncode match.
    ''' </summary>
    Private Sub EncodingRadio_CheckedChanged(sender As Object, e As EventArgs) Handles TfType0.CheckedChanged, TfTypeAscii.CheckedChanged, TfTypeUnicode.CheckedChanged, TfTypeUTF32.CheckedChanged, TfTypeUTF7.CheckedChanged, TfTypeUTF8.CheckedChanged, RadioButton1.Click, RadioButton2.Click
        If sender.Checked Then txtSaveEncode.Text = sender.Tag
    End Sub

    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        OpenEncode(flname)
        OpenType.Visible = False
    End Sub

    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click
        OpenEncode(flname)
    End Sub

    ''' <summary>
    ''' The close labels and buttons of the floating panels hide the panel they sit on.
    ''' </summary>
    Private Sub ClosePanel_Click(sender As Object, e As EventArgs) Handles Label6.Click, Label7.Click, Label9.Click, Button21.Click
        sender.Parent.Visible = False
    End Sub

    Private Sub FindToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FindToolStripMenuItem.Click
        FindGroup.Visible = True
        GroupBox1.Visible = False
        OpenType.Visible = False
        SettingGroup.Visible = False
    End Sub

    ''' <summary>
    ''' Selects the next match of txtFind after the selection, matching case when chkCase is
    ''' checked. An empty txtFind finds nothing.
    ''' </summary>
    Private Function FindNext() As Boolean
        If txtFind.Text = "" Then Return False
        Dim at As Integer = rtBox1.Find(txtFind.Text, rtBox1.SelectionStart + rtBox1.SelectionLength, IIf(chkCase.Checked, RichTextBoxFinds.MatchCase, RichTextBoxFinds.None))
        If at >= 0 Then rtBox1.Select(at, txtFind.Text.Length)
        Return at >= 0
    End Function

    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        FindNext()
    End Sub

    Private Sub btnReplace_Click(sender As Object, e As EventArgs) Handles btnReplace.Click
        If txtFind.Text <> "" AndAlso String.Compare(rtBox1.SelectedText, txtFind.Text, Not chkCase.Checked) = 0 Then
            rtBox1.SelectedText = txtReplace.Text
        End If
        FindNext()
    End Sub

    Private Sub btnReplaceAll_Click(sender As Object, e As EventArgs) Handles btnReplaceAll.Click
        rtBox1.Select(0, 0)
        While FindNext()
            rtBox1.SelectedText = txtReplace.Text
        End While
    End Sub

    ''' <summary>
    ''' A new search text is searched for from the top.
    ''' </summary>
    Private Sub txtFind_TextChanged(sender As Object, e As EventArgs) Handles txtFind.TextChanged
        rtBox1.Select(0, 0)
    End Sub

    Private Sub AutoSaveCheck_CheckedChanged(sender As Object, e As EventArgs) Handles AutoSaveCheck.CheckedChanged
        AutoSaveDoc = AutoSaveCheck.Checked
    End Sub

    Private Sub AutoSaveCheck_Click(sender As Object, e As EventArgs) Handles AutoSaveCheck.Click
        WritePrivateProfileString("LorsaNixettings", "AutoSave", IIf(AutoSaveCheck.Checked, 1, 0), Settingsini)
    End Sub

    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        WritePrivateProfileString("LorsaNixettings", "txtSave", txtSaveEncode.Text, Settingsini)
    End Sub

    Private Sub ALoSaveList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ALoSaveList.Click, ALoSaveList.SelectedIndexChanged
        If ALoSaveList.SelectedIndex >= 0 Then FullpathALlist.Text = ReadSetting("AutoLoad", ALoSaveList.SelectedIndex + 1)
    End Sub

    ''' <summary>
    ''' Puts the current document, once it has been saved, at the end of the startup list.
    ''' </summary>
    Private Sub AutoLoadThis_Click(sender As Object, e As EventArgs) Handles AutoLoadThis.Click, Button13.Click
        If ToolStripFilename.Text = "UnTittled" Then Exit Sub
        Dim count As Integer = Val(ReadSetting("AutoLoad", "Count")) + 1
        WritePrivateProfileString("AutoLoad", count, ToolStripFilename.Text, Settingsini)
        WritePrivateProfileString("AutoLoad", "Count", count, Settingsini)
        ALoSaveList.Items.Clear()
        LoadALlist()
    End Sub

    Private Sub SaveThisDocOnStartupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveThisDocOnStartupToolStripMenuItem.Click
        SaveTool()
        AutoLoadThis_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Removes the selected document from the startup list, moving the later keys up by one.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        If ALoSaveList.SelectedIndex < 0 Then Exit Sub
        Dim count As Integer = Val(ReadSetting("AutoLoad", "Count"))
        For i As Integer = ALoSaveList.SelectedIndex + 1 To count - 1
            WritePrivateProfileString("AutoLoad", i, ReadSetting("AutoLoad", i + 1), Settingsini)
        Next
        WritePrivateProfileString("AutoLoad", count, Nothing, Settingsini)
        WritePrivateProfileString("AutoLoad", "Count", count - 1, Settingsini)
        ALoSaveList.Items.Clear()
        LoadALlist()
        FullpathALlist.Text = ""
    End Sub

    Private Sub OpenInNewNote(ByVal path As String)
        Dim frmNote As New frmNewTamilNote
        frmNote.Show()
        frmNote.CalledOpen(path)
    End Sub

    Private Sub FullpathALlist_Click(sender As Object, e As EventArgs) Handles FullpathALlist.Click
        If FullpathALlist.Text <> "" Then OpenInNewNote(FullpathALlist.Text)
    End Sub

    ''' <summary>
    ''' The first window of the program opens each document on the startup list in a note window of
    ''' its own; the windows it opens find it open and do not.
    ''' </summary>
    Private Sub frmNewTamilNote_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Application.OpenForms.Count = 1 Then
            For i As Integer = 1 To Val(ReadSetting("AutoLoad", "Count"))
                OpenInNewNote(ReadSetting("AutoLoad", i))
            Next
        End If
        rtBox1.Focus()
    End Sub

    Private Sub UndoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UndoToolStripMenuItem.Click
        rtBox1.Undo()
    End Sub

    Private Sub CmnuCutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CmnuCutToolStripMenuItem.Click
        rtBox1.Cut()
    End Sub

    Private Sub CmnuCopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CmnuCopyToolStripMenuItem.Click
        rtBox1.Copy()
    End Sub

    Private Sub CmnuPasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CmnuPasteToolStripMenuItem.Click
        rtBox1.Paste()
    End Sub

    Private Sub WrapTextOnOffToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WrapTextOnOffToolStripMenuItem.Click
        rtBox1.WordWrap = Not rtBox1.WordWrap
        WrapTextOnOffToolStripMenuItem.Checked = rtBox1.WordWrap
    End Sub

    Private Sub WindowTopMostOnOffToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WindowTopMostOnOffToolStripMenuItem.Click
        TopMost = Not TopMost
        WindowTopMostOnOffToolStripMenuItem.Checked = TopMost
    End Sub

    Private Sub ExitApplicationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitApplicationToolStripMenuItem.Click
        Application.Exit()
    End Sub

    Private Sub HelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub

    ''' <summary>
    ''' Near an edge the cursor shows that edge's size arrow; with the left button held the window
    ''' is sized from it, as ResizePic_MouseMove sizes it from the grip.
    ''' </summary>
    Private Sub frmNewTamilNote_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        Dim side As Integer = If(e.X < BorderWidth, 1, If(e.X >= Width - BorderWidth, 2, 0))
        Dim ends As Integer = If(e.Y < BorderWidth, HTTOP, If(e.Y >= Height - BorderWidth, HTBOTTOM, 0))
        Dim ht As Integer = If(ends = 0, If(side = 0, 0, HTLEFT + side - 1), ends + side)
        Dim arrows() As Cursor = {Cursors.SizeWE, Cursors.SizeWE, Cursors.SizeNS, Cursors.SizeNWSE, Cursors.SizeNESW, Cursors.SizeNS, Cursors.SizeNESW, Cursors.SizeNWSE}
        Cursor = If(ht = 0, Cursors.Default, arrows(ht - HTLEFT))
        If ht <> 0 AndAlso e.Button = Windows.Forms.MouseButtons.Left Then
            ReleaseCapture()
            SendMessage(Me.Handle, WM_NCLBUTTONDOWN, ht, 0)
        End If
    End Sub

    Private Sub Panel_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter, FindGroup.Enter, OpenType.Enter, SettingGroup.Enter, txtOpen.Enter
        sender.BringToFront()
    End Sub

    Private Sub ToolStripDropDownButton1_Click(sender As Object, e As EventArgs) Handles ToolStripDropDownButton1.Click
        ToolStripDropDownButton1.ShowDropDown()
    End Sub

    Private Sub ToolStripDropDownButton1_MouseDown(sender As Object, e As MouseEventArgs) Handles ToolStripDropDownButton1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then MoveForm()
    End Sub

    Private Sub ToolStripFilename_Click(sender As Object, e As EventArgs) Handles ToolStripFilename.Click
        rtBox1.Focus()
    End Sub

    Private Sub SettingsToolStripMenuItem_MouseMove(sender As Object, e As MouseEventArgs) Handles SettingsToolStripMenuItem.MouseMove
        SettingsToolStripMenuItem.ShowDropDown()
    End Sub

End Class
