<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens a real note window on a settings file of the test's own, as the program starts one.
''' </summary>
Module Note
    Function Open(Optional iniText As String = "[LorsaNixettings]" & vbCrLf & "AutoSave=0" & vbCrLf & "txtSave=Encoding.UTF8") As frmNewTamilNote
        Settingsini = IO.Path.Combine(TempDir(), "BrarevelQNote.ini")
        IO.File.WriteAllText(Settingsini, iniText)
        Dim f As New frmNewTamilNote
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Function TempDir() As String
        Dim d As String = IO.Path.Combine(IO.Path.GetTempPath(), "norrenix-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(d)
        Return d
    End Function
End Module
