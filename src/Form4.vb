''' <summary>
''' Popup alert. Form1 sets Label1's text and shows it while babies are pending. Clicking it opens
''' the main window.
''' </summary>
Public Class Form4

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click, Me.Click

        ' Shows the main window the same way as the tray menu's Open NewBaby.
        Form1.OpenNewBabyToolStripMenuItem.PerformClick()

        Me.Hide()

    End Sub

End Class
