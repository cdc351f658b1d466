''' <summary>
''' Keeps a tray-resident window that polls an Access database for babies whose Completed field is
''' 'NO', lists them, and raises a pop-up form with a sound when any are pending. On load it reads a
''' data path and facility name from an INI file beside the executable, checks a Properties value to
''' set the title, then fills the list. Timer2 repeats the fill. The shared flag
''' blHaveISpokenTheAlert lets the sound play once per stretch of pending rows and resets when the
''' queue empties. A user close only hides the window, and double-clicking a row hands its ID to
''' Form2, which is shown modally.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Folder holding NewBabyDB.mdb, set by fncReadINI; it must be set before either database
    ''' method runs, because both build their connection strings from it.
    ''' </summary>
    Public strDataPath As String
    Public strFacility As String
    ''' <summary>
    ''' Becomes True once the alert sound has played for the current non-empty queue; a reload that
    ''' finds no pending rows sets it back to False.
    ''' </summary>
    Dim blHaveISpokenTheAlert As Boolean


    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Only a user close, such as the X button, is turned into a hide with Cancel, so polling
        ' goes on from the tray; any other close reason falls to the Else branch and disposes the
        ' related forms and the tray icon.
        If e.CloseReason = CloseReason.UserClosing Then

            Me.Hide()
            e.Cancel = True

        Else

            Form5.Dispose()
            Form4.Dispose()
            Form2.Dispose()
            NotifyIcon1.Dispose()

            Me.Dispose()

        End If

    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Counts the processes that share this executable's name; more than one means another copy
        ' is running. The tray icon is disposed before End so no stray icon is left behind.
        If Process.GetProcessesByName(Process.GetCurrentProcess().ProcessName).Length > 1 Then

            '   There Is another instance already running.

            NotifyIcon1.Visible = False
            NotifyIcon1.Dispose()

            MessageBox.Show("The NewBaby Queue application is already running. Look for the Baby icon in the system tray at the bottom right corner of your screen.", "NewBaby - Queue", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End

        End If

        ' The form starts minimized and is then hidden, so it lives in the tray until one of the
        ' restore handlers shows it.
        Me.WindowState = FormWindowState.Minimized

        blHaveISpokenTheAlert = False

        If Process.GetProcessesByName(Process.GetCurrentProcess().ProcessName).Length > 1 Then

            '   There Is another instance already running.

            MessageBox.Show("This application is already running.", "NewBaby Queue", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End

        End If

        Me.Hide()

        ' The order matters: fncReadINI fills strDataPath and strFacility, which the purchase
        ' check and the list reload both use.
        fncReadINI()

        fncCheckIfThisAppHasBeenPurchased()

        fncRELoadListView()


    End Sub

    ''' <summary>
    ''' Hides the form and disables itself, so each enabling of Timer1 acts once.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Me.Visible = False

        Timer1.Enabled = False

    End Sub

    ''' <summary>
    ''' The balloon click, tray double-click, tray mouse click and Open menu item all restore the
    ''' form the same way: make it visible if hidden, set Normal state, activate it and keep it on
    ''' top.
    ''' </summary>
    Private Sub NotifyIcon1_BalloonTipClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.BalloonTipClicked

        If Me.Visible = False Then
            Me.Visible = True
            Me.WindowState = FormWindowState.Normal
        End If

        Me.Activate()

        Me.TopMost = True


    End Sub

    Private Sub NotifyIcon1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.DoubleClick

        If Me.Visible = False Then
            Me.Visible = True
            Me.WindowState = FormWindowState.Normal
        End If

        Me.Activate()
        Me.TopMost = True

    End Sub

    ''' <summary>
    ''' Each tick rebuilds the list from the database, and that rebuild is also what shows or
    ''' removes the alert form.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        fncRELoadListView()

    End Sub

    ''' <summary>
    ''' Reads only the first two lines, path then facility, and drops the first 13 characters of
    ''' each trimmed line; for a line such as "Data Path  = D:\NB", Mid(..., 14) leaves "D:\NB".
    ''' </summary>
    Private Sub fncReadINI()


        Try

            Dim fsMyFile As New System.IO.StreamReader(Application.StartupPath & "\NewBaby.ini", False)

            strDataPath = fsMyFile.ReadLine()
            strDataPath = Trim(Mid(Trim(strDataPath), 14))

            strFacility = fsMyFile.ReadLine()
            strFacility = Trim(Mid(Trim(strFacility), 14))

            fsMyFile.Close()

        Catch ex As Exception

            ' Any read failure shows the form and the message, then ends the process, since no
            ' database work can run without the path.
            Me.Visible = True
            Me.WindowState = FormWindowState.Normal

            NotifyIcon1.Dispose()

            MessageBox.Show("An Error Occurred Reading the C:\NewBaby\NewBaby.ini file: " & ex.Message, "C:\NewBaby\NewBaby.ini Error")

            NotifyIcon1.Dispose()
            End

        End Try

    End Sub

    ''' <summary>
    ''' Only Yes ends the process; No leaves the app running with no other change.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click

        Dim intResponse As DialogResult

        intResponse = MessageBox.Show("Are you sure you want to shut down this application? If you shut down this application you will not be able to get new alerts. You could send this application to the system tray by clicking the No button, then the X button on the main window.", _
                      "Are you sure you want to shut down NewBaby Queue?", _
                      MessageBoxButtons.YesNo, _
                      MessageBoxIcon.Question)


        If intResponse = DialogResult.Yes Then
            NotifyIcon1.Visible = False
            NotifyIcon1.Dispose()
            End
        Else

        End If


    End Sub

    ''' <summary>
    ''' With nothing selected, Item(0) throws and the empty Catch swallows it, so double-clicking
    ''' empty space does nothing. Form2 gets the row's ID text through strRecNumber before it opens
    ''' modally.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick

        Try

            Form2.strRecNumber = Me.ListView1.SelectedItems.Item(0).Text
            Form2.ShowDialog()


        Catch ex As Exception


        End Try


    End Sub

    Private Sub ReloadListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReloadListToolStripMenuItem.Click

        fncRELoadListView()

    End Sub

    ''' <summary>
    ''' Rebuilds ListView1 from pending rows and then drives the alert form from the row count kept
    ''' in intIndex; it is called on load, by Timer2 and from the Reload menu item.
    ''' </summary>
    Public Sub fncRELoadListView()

        Dim lvWriteIt As ListViewItem
        Dim intIndex As Integer

        Dim strConnection As String
        Dim conDB As System.Data.OleDb.OleDbConnection = Nothing
        Dim cmdDB As System.Data.OleDb.OleDbCommand
        Dim ds As System.Data.OleDb.OleDbDataReader
        Dim strSQLStatement As String
        Dim strPassword As String

        ListView1.Items.Clear()

        intIndex = 0

        strPassword = "YOUR_DB_PASSWORD"

        Try

            ' Jet OLE DB connection to NewBabyDB.mdb in strDataPath, opened with the database
            ' password.
            strConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDataPath & "\NewBabyDB.mdb;Jet OLEDB:Database Password= '" & strPassword & "';"
            conDB = New System.Data.OleDb.OleDbConnection(strConnection)
            conDB.Open()

            ' Only rows with Completed = 'NO' are read, in ID order. The ID becomes the item text
            ' and the next five columns become subitems in select order; Completed is read but not
            ' shown.
            strSQLStatement = "SELECT ID, Room, FullName, TimeBorn, BabyDoctor, LockedByADUser, Completed FROM Babies WHERE Completed = 'NO' ORDER BY ID"
            cmdDB = New System.Data.OleDb.OleDbCommand(strSQLStatement, conDB)

            ds = cmdDB.ExecuteReader

            While ds.Read()
                lvWriteIt = New ListViewItem(ds.Item("ID").ToString)
                lvWriteIt.SubItems.Add(ds.Item("Room").ToString)
                lvWriteIt.SubItems.Add(ds.Item("FullName").ToString)
                lvWriteIt.SubItems.Add(ds.Item("TimeBorn").ToString)
                lvWriteIt.SubItems.Add(ds.Item("BabyDoctor").ToString)
                lvWriteIt.SubItems.Add(ds.Item("LockedByADUser").ToString)

                Me.ListView1.Items.Add(lvWriteIt)

                intIndex = intIndex + 1

            End While


            conDB.Close()


            ' A non-empty queue shows Form4 on top unless Form2 is open modally. For example,
            ' reloads that find 3, 3, 0 and 2 rows, with Form2 closed each time, play the sound on
            ' the first and fourth reloads only.
            If intIndex > 0 Then

                If Form2.Modal = False Then

                    Form4.Label1.Text = "NewBaby Queue - Alert" & vbCrLf & vbCrLf & "Click Here To View"

                    Form4.Show()
                    Form4.TopMost = True

                    If blHaveISpokenTheAlert = False Then
                        blHaveISpokenTheAlert = True
                        My.Computer.Audio.Play("C:\WINDOWS\Media\ringin.wav")
                    End If

                End If

            Else
                ' An empty queue hides and disposes Form4 and clears the flag, so the next pending
                ' row sounds again.
                Form4.Hide()
                Form4.Dispose()
                blHaveISpokenTheAlert = False

            End If

        Catch ex As Exception

            ' A failed poll is told in the tray balloon, and the connection is closed. Timer2 keeps
            ' polling, so the list comes back once the database can be read again.
            If conDB IsNot Nothing Then conDB.Close()
            NotifyIcon1.BalloonTipIcon = ToolTipIcon.Error
            NotifyIcon1.BalloonTipTitle = "NewBaby Queue - Database Error"
            NotifyIcon1.BalloonTipText = "An Error Occurred Reading the database file. " & ex.Message
            ' The 10000 argument is the requested balloon timeout in milliseconds.
            NotifyIcon1.ShowBalloonTip(10000)

        End Try


    End Sub

    Private Sub SendToSystemTrayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendToSystemTrayToolStripMenuItem.Click

        Me.Hide()

    End Sub

    Private Sub HelpOtherSoftwareToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpOtherSoftwareToolStripMenuItem.Click

        ' Process.Start with a web address hands it to the shell, which opens it in the default
        ' browser.
        System.Diagnostics.Process.Start("http://www.allevia.com")

    End Sub

    Private Sub NotifyIcon1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseClick

        If Me.Visible = False Then
            Me.Visible = True
            Me.WindowState = FormWindowState.Normal
        End If

        Me.Activate()
        Me.TopMost = True


    End Sub

    ''' <summary>
    ''' Plays the sound only if the file exists, then shows Form4 with test text. Unlike the reload,
    ''' it neither sets TopMost nor touches blHaveISpokenTheAlert.
    ''' </summary>
    Private Sub TestPopUpAlertToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestPopUpAlertToolStripMenuItem.Click


        Dim strSoundFile As String
        strSoundFile = "C:\WINDOWS\Media\ringin.wav"

        If System.IO.File.Exists(strSoundFile) Then
            My.Computer.Audio.Play(strSoundFile)
        Else
            MessageBox.Show("The file C:\WINDOWS\Media\ringin.wav was not found on this computer. You should reinstall this application.", "NewBaby Queue - Sound File Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If


        Form4.Label1.Text = "NewBaby Alert Test"
        Form4.Show()


    End Sub

    ''' <summary>
    ''' strStatus is overwritten for each Properties row, so the last row's Temp decides, and "0"
    ''' stays if the table is empty. Only "1" hides the Purchase menu item and adds just the
    ''' facility to the title; any other value adds "Trial Period". For example, rows with Temp "1"
    ''' then "0" give the trial title.
    ''' </summary>
    Private Sub fncCheckIfThisAppHasBeenPurchased()

        Dim strConnection As String
        Dim conDB As System.Data.OleDb.OleDbConnection
        Dim cmdDB As System.Data.OleDb.OleDbCommand
        Dim ds As System.Data.OleDb.OleDbDataReader
        Dim strSQLStatement As String
        Dim strStatus As String
        Dim strPassword As String

        Try

            strStatus = "0"

            strPassword = "YOUR_DB_PASSWORD"

            strConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDataPath & "\NewBabyDB.mdb;Jet OLEDB:Database Password= '" & strPassword & "';"
            conDB = New System.Data.OleDb.OleDbConnection(strConnection)
            conDB.Open()

            strSQLStatement = "SELECT ID, Temp FROM Properties"
            cmdDB = New System.Data.OleDb.OleDbCommand(strSQLStatement, conDB)
            ds = cmdDB.ExecuteReader

            While ds.Read()
                strStatus = ds.Item("Temp").ToString
            End While

            conDB.Close()


            If strStatus = "1" Then

                Me.PurchaseToolStripMenuItem.Visible = False

                Me.Text = Me.Text & " - " & strFacility


            Else

                Me.Text = Me.Text & " - Trial Period - " & strFacility

            End If


        Catch ex As Exception

            ' A failure here ends the process after the message, with the tray icon removed first.
            MessageBox.Show("An Error Occurred Reading the database file. Check the file C:\NewBaby\NewBaby.ini to make sure you have the correct path to the database file NewBabyDB.mdb. " & ex.Message, _
            " You may not have the correct permission to the database path.")

            Me.NotifyIcon1.Visible = False
            Me.NotifyIcon1.Dispose()

            End

        End Try


    End Sub

    Private Sub PurchaseOnlineToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurchaseOnlineToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.allevia.com/newbaby.htm")
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    Private Sub TurnOnRobotVoiceAlertToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub OpenNewBabyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenNewBabyToolStripMenuItem.Click


        If Me.Visible = False Then
            Me.Visible = True
            Me.WindowState = FormWindowState.Normal
        End If

        Me.Activate()
        Me.TopMost = True

    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub

    ''' <summary>
    ''' Form5 opens modally, so this window waits until it closes.
    ''' </summary>
    Private Sub ExportToExcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToExcelToolStripMenuItem.Click


        Form5.ShowDialog()

    End Sub
End Class
