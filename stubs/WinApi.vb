' Stand-in for the Windows calls Mono lacks: kernel32's GetPrivateProfileString and
' WritePrivateProfileString (read and write the INI file itself) and user32's ReleaseCapture and
' SendMessage (WM_NCLBUTTONDOWN runs the move or size loop Windows would run, following the mouse
' while the left button is held).
Module WinApi
    Private Const WM_NCLBUTTONDOWN As Integer = &HA1
    ' The loop running now: its control, hit-test code, and the mouse and bounds it started from.
    Private loopControl As Control
    Private loopCode As Integer
    Private loopMouse As Point
    Private loopBounds As Rectangle

    ' Returns the line of the key in the section, or -1. insertAt is where a new key would go, -1
    ' when the section is missing.
    Private Function FindKey(lines As List(Of String), section As String, key As String, ByRef insertAt As Integer) As Integer
        Dim inSection As Boolean = False
        insertAt = -1
        For i As Integer = 0 To lines.Count - 1
            Dim t As String = lines(i).Trim()
            If t.StartsWith("[") AndAlso t.EndsWith("]") Then
                inSection = String.Equals(t.Substring(1, t.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase)
                If inSection Then insertAt = i + 1
            ElseIf inSection AndAlso t <> "" Then
                Dim eq As Integer = t.IndexOf("="c)
                If eq > 0 AndAlso String.Equals(t.Substring(0, eq).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return i
                insertAt = i + 1
            End If
        Next
        Return -1
    End Function

    Private Function ReadLines(lpFileName As String) As List(Of String)
        If IO.File.Exists(lpFileName) Then Return New List(Of String)(IO.File.ReadAllLines(lpFileName))
        Return New List(Of String)
    End Function

    ' Copies the value (or the default) into the buffer, ended by a null, and returns how many
    ' characters it copied, at most nSize - 1.
    Function GetPrivateProfileString(lpAppName As String, lpKeyName As String, lpDefault As String, ByRef lpReturnedString As String, nSize As Integer, lpFileName As String) As Integer
        Dim lines As List(Of String) = ReadLines(lpFileName)
        Dim insertAt As Integer
        Dim i As Integer = FindKey(lines, lpAppName, lpKeyName, insertAt)
        Dim value As String = If(i < 0, If(lpDefault, ""), lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim())
        If value.Length > nSize - 1 Then value = value.Substring(0, Math.Max(nSize - 1, 0))
        lpReturnedString = value & vbNullChar & Mid(lpReturnedString, value.Length + 2)
        Return value.Length
    End Function

    ' Sets the key in the section, adding either when missing; a value of Nothing deletes the key.
    Function WritePrivateProfileString(lpAppName As String, lpKeyName As String, lpString As String, lpFileName As String) As Boolean
        Dim lines As List(Of String) = ReadLines(lpFileName)
        Dim insertAt As Integer
        Dim i As Integer = FindKey(lines, lpAppName, lpKeyName, insertAt)
        If i >= 0 AndAlso lpString Is Nothing Then
            lines.RemoveAt(i)
        ElseIf i >= 0 Then
            lines(i) = lpKeyName & "=" & lpString
        ElseIf lpString IsNot Nothing AndAlso insertAt < 0 Then
            lines.Add("[" & lpAppName & "]")
            lines.Add(lpKeyName & "=" & lpString)
        ElseIf lpString IsNot Nothing Then
            lines.Insert(insertAt, lpKeyName & "=" & lpString)
        End If
        IO.File.WriteAllLines(lpFileName, lines)
        Return True
    End Function

    ' Mono keeps the capture while the loop in SendMessage runs; the loop reads the mouse itself.
    Function ReleaseCapture() As Boolean
        Return True
    End Function

    ' WM_NCLBUTTONDOWN moves the control (HTCAPTION) or sizes it from the edge or corner its
    ' hit-test code names (10 left to 17 bottom right) until the left button is released. Sent
    ' again while the loop runs, it switches the loop to the new code from where the mouse is.
    Function SendMessage(hWnd As IntPtr, wMsg As Integer, wParam As Integer, lParam As Integer) As Integer
        Dim c As Control = Control.FromHandle(hWnd)
        If wMsg <> WM_NCLBUTTONDOWN OrElse c Is Nothing Then Return 0
        Dim running As Boolean = loopControl IsNot Nothing
        If running AndAlso loopControl Is c AndAlso loopCode = wParam Then Return 0
        loopControl = c
        loopCode = wParam
        loopMouse = Control.MousePosition
        loopBounds = c.Bounds
        If running Then Return 0
        Try
            While Control.MouseButtons = MouseButtons.Left AndAlso Not loopControl.IsDisposed
                Application.DoEvents()
                Dim dx As Integer = Control.MousePosition.X - loopMouse.X
                Dim dy As Integer = Control.MousePosition.Y - loopMouse.Y
                Dim b As Rectangle = loopBounds
                If loopCode = 2 Then b.Offset(dx, dy)
                If loopCode = 10 OrElse loopCode = 13 OrElse loopCode = 16 Then b.X += dx : b.Width -= dx
                If loopCode = 11 OrElse loopCode = 14 OrElse loopCode = 17 Then b.Width += dx
                If loopCode >= 12 AndAlso loopCode <= 14 Then b.Y += dy : b.Height -= dy
                If loopCode >= 15 AndAlso loopCode <= 17 Then b.Height += dy
                If b <> loopControl.Bounds Then loopControl.Bounds = b
                Threading.Thread.Sleep(10)
            End While
            ' Windows ends its move and size loop with WM_EXITSIZEMOVE, which raises a form's ResizeEnd.
            If TypeOf loopControl Is Form AndAlso Not loopControl.IsDisposed Then
                GetType(Form).GetMethod("OnResizeEnd", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(loopControl, {EventArgs.Empty})
            End If
        Finally
            loopControl = Nothing
        End Try
        Return 0
    End Function
End Module
