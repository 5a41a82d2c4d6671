<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens a real note window on a settings file of the test's own, as the program starts one.
''' </summary>
Module Note
    Public Const Settings As String = "[LorsaNixettings]" & vbCrLf & "AutoSave=0" & vbCrLf & "txtSave=Encoding.UTF8"

    ''' <summary>
    ''' With iniText Nothing, the window reads the settings file the last one used.
    ''' </summary>
    Function Open(Optional iniText As String = Settings) As frmNewTamilNote
        If iniText IsNot Nothing Then
            Settingsini = IO.Path.Combine(TempDir(), "BrarevelQNote.ini")
            IO.File.WriteAllText(Settingsini, iniText)
        End If
        Dim f As New frmNewTamilNote
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Calls a control's protected On... method, which raises its event as Windows Forms does.
    ''' </summary>
    Sub Raise(target As Control, handler As String, e As EventArgs)
        target.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {e})
    End Sub

    ''' <summary>
    ''' Starts a timer that closes every window but the notes, as a user cancels a dialog.
    ''' </summary>
    Function DialogCloser() As Timer
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) Not TypeOf o Is frmNewTamilNote).ToList()
                                        box.Close()
                                    Next
                                End Sub
        closer.Start()
        Return closer
    End Function

    Function TempDir() As String
        Dim d As String = IO.Path.Combine(IO.Path.GetTempPath(), "norrenix-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(d)
        Return d
    End Function
End Module
