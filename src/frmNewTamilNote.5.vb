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
        Dim TempTxt As String = New String(Chr(0), 1024)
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

End Class
