''' <summary>
''' State shared by every note window and the about box.
''' </summary>
Module modGlobals
    ' The settings file Button2 writes; Ldata1 ships beside the executable.
    Public Settingsini As String = Application.StartupPath & "\Ldata1\BrarevelQNote.ini"
    Public netConn As Boolean
    Public AutoSaveDoc As Boolean
    Public EncMtd As String
End Module
