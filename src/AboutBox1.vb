Public Class AboutBox1

    Private Sub AboutBox1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        getGdata()
    End Sub

    ''' <summary>
    ''' Refreshes the product, its version and whether the network was last found available.
    ''' </summary>
    Public Sub getGdata()
        LabelInfo.Text = My.Application.Info.ProductName & vbCrLf & "Version " & My.Application.Info.Version.ToString() &
            vbCrLf & "Network: " & If(netConn, "available", "not available")
    End Sub

    Private Sub QuitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QuitToolStripMenuItem.Click
        Me.Close()
    End Sub
End Class
