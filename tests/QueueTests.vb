Imports System.Windows.Forms
Imports Mono.Data.Sqlite
Imports Xunit
Imports www.allevia.com

''' <summary>
''' Runs the program's own forms as it joins them: Form1 is the default instance that Form2, Form4
''' and Form5 reach, loaded from a NewBaby.ini beside the running exe (here the test host) that
''' points at a fresh database made from src/NewBabyDB.sql.
''' </summary>
Public Class QueueTests
    Implements IDisposable

    ''' <summary>
    ''' Each test-class instance gets its own folder, named with a GUID in N format, so no test sees
    ''' another's database. Dispose deletes it.
    ''' </summary>
    Private ReadOnly strFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "NewBabyTests-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' All tests share this one path, so the file is rewritten in the constructor and deleted in
    ''' Dispose.
    ''' </summary>
    Private ReadOnly strIni As String = IO.Path.Combine(Application.StartupPath, "NewBaby.ini")

    Public Sub New()
        IO.Directory.CreateDirectory(strFolder)
        IO.File.WriteAllText(strIni, "DatabasePath=" & strFolder & vbCrLf & "FacilityName=Ward 3" & vbCrLf)
        ' The schema script is found four levels above the test output folder. On the fresh file
        ' the three inserts below get IDs 1, 2 and 3, which the tests rely on, and only 103 is
        ' completed.
        RunSQL(IO.File.ReadAllText(IO.Path.Combine(AppContext.BaseDirectory, "../../../../src/NewBabyDB.sql")))
        AddBaby("101", "Jane Doe", "NO")
        AddBaby("102", "Mary Roe", "NO")
        AddBaby("103", "Ann Poe", "YES")
    End Sub

    ''' <summary>The program's default instances, as its own forms reach them.</summary>
    Private Shared ReadOnly Property Forms As www.allevia.com.My.MyProject.MyForms
        Get
            Return www.allevia.com.My.MyProject.Forms
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Setting a default instance to Nothing disposes it, so each test starts the program anew.
        Forms.Form1 = Nothing
        Forms.Form2 = Nothing
        Forms.Form4 = Nothing
        Forms.Form5 = Nothing
        IO.File.Delete(strIni)
        ' Pooled SQLite connections may still hold the database file open, so they are cleared
        ' before the folder is deleted.
        SqliteConnection.ClearAllPools()
        IO.Directory.Delete(strFolder, True)
    End Sub

    ''' <summary>
    ''' Works on the database directly, behind the program's back. Values bind in order to the ?
    ''' marks, and the result is the first column of the first row, or Nothing when the statement
    ''' returns none.
    ''' </summary>
    Private Function RunSQL(ByVal strSQL As String, ParamArray values() As Object) As Object
        Using conDB As New SqliteConnection("Data Source=" & strFolder & "/NewBabyDB.mdb")
            conDB.Open()
            Using cmdDB As New SqliteCommand(strSQL, conDB)
                For Each value As Object In values
                    cmdDB.Parameters.Add(New SqliteParameter() With {.Value = value})
                Next
                Return cmdDB.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Sub AddBaby(ByVal strRoom As String, ByVal strName As String, ByVal strCompleted As String)
        ' The lock is empty, so a listed row ends with an empty last column, as in "1|101|Jane
        ' Doe|08:15 AM|Dr. Smith|".
        RunSQL("INSERT INTO Babies (Room, FullName, TimeBorn, BabyDoctor, LockedByADUser, Completed) VALUES (?, ?, '08:15 AM', 'Dr. Smith', '', ?)", strRoom, strName, strCompleted)
    End Sub

    ''' <summary>Starts the program's main form and lets its timers and events run.</summary>
    Private Function Start() As Form1
        ' Reading the default instance creates it when none exists, so each test after Dispose
        ' gets a new Form1.
        Dim frmMain As Form1 = Forms.Form1
        frmMain.Show()
        Pump()
        Return frmMain
    End Function

    Private Shared Sub Pump()
        ' Twenty passes of DoEvents with 5 ms sleeps, roughly 100 ms in all, let queued messages
        ' and short timers run.
        For intI As Integer = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Next
    End Sub

    ''' <summary>Raises an event the way a mouse would, through the control's own On method.</summary>
    Private Shared Sub Raise(ByVal ctlTarget As Control, ByVal strMethod As String)
        ' The On methods are protected on Control, hence NonPublic and Instance. Calling OnClick
        ' or OnDoubleClick raises the event that the forms' Handles clauses listen to.
        GetType(Control).GetMethod(strMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctlTarget, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>Runs actWhileOpen once the dialog that actOpen shows is running, then closes it.</summary>
    Private Shared Sub WhileDialogOpen(ByVal strTitle As String, ByVal actOpen As Action, ByVal actWhileOpen As Action)
        ' ShowDialog inside actOpen blocks this call but runs a message loop, so this timer's
        ' ticks still fire while the dialog is up.
        Dim tmrWait As New Timer() With {.Interval = 100}
        AddHandler tmrWait.Tick, Sub()
                                     Dim frmDialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Text = strTitle AndAlso f.Visible)
                                     If frmDialog Is Nothing Then Exit Sub
                                     ' Stopped first so that a tick can't run the action again
                                     ' while the action pumps messages or shows a message box.
                                     tmrWait.Stop()
                                     Try
                                         actWhileOpen()
                                     Finally
                                         ' Closed even if the action fails, or actOpen would never
                                         ' return. The check skips a dialog that the action closed
                                         ' itself, as Completed does.
                                         If frmDialog.Visible Then frmDialog.Close()
                                     End Try
                                 End Sub
        tmrWait.Start()
        actOpen()
        tmrWait.Dispose()
    End Sub

    Private Shared Function Rows(ByVal frmMain As Form1) As String()
        ' Each item's subitem texts are joined with |, giving ID, room, name, time, doctor and
        ' lock per string.
        Return frmMain.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray()
    End Function

    <Fact>
    Public Sub StartReadsTheIniAndShowsTheTrialTitleThenHidesToTheTray()
        Dim frmMain As Form1 = Start()

        ' Ward 3 is the FacilityName written to the ini in the constructor.
        Assert.Equal("NewBaby - Queue - Trial Period - Ward 3", frmMain.Text)
        Assert.True(frmMain.PurchaseToolStripMenuItem.Available)
        Assert.False(frmMain.Visible)
    End Sub

    <Fact>
    Public Sub QueueListsOnlyPendingBabiesInIdOrderAndReloadPicksUpChanges()
        Dim frmMain As Form1 = Start()

        Assert.Equal({"1|101|Jane Doe|08:15 AM|Dr. Smith|", "2|102|Mary Roe|08:15 AM|Dr. Smith|"}, Rows(frmMain))

        ' Changed behind the program's back, so the list only shows it after Reload.
        RunSQL("UPDATE Babies SET Completed = 'YES' WHERE ID = 1")
        AddBaby("104", "Liz Low", "NO")
        frmMain.ReloadListToolStripMenuItem.PerformClick()

        Assert.Equal({"2|102|Mary Roe|08:15 AM|Dr. Smith|", "4|104|Liz Low|08:15 AM|Dr. Smith|"}, Rows(frmMain))

        ' A poll that can't read the database says so in the tray balloon.
        IO.File.Move(strFolder & "/NewBabyDB.mdb", strFolder & "/away.mdb")
        frmMain.ReloadListToolStripMenuItem.PerformClick()
        Assert.StartsWith("An Error Occurred Reading the database file. ", frmMain.NotifyIcon1.BalloonTipText)
    End Sub

    <Fact>
    Public Sub PopupShowsWhileBabiesArePendingOpensTheMainWindowAndGoesWhenNoneAre()
        Dim frmMain As Form1 = Start()
        Dim frmPopup As Form4 = Forms.Form4

        Assert.True(frmPopup.Visible)
        Assert.Equal("NewBaby Queue - Alert" & vbCrLf & vbCrLf & "Click Here To View", frmPopup.Label1.Text)

        Raise(frmPopup.Label1, "OnClick")
        Assert.True(frmMain.Visible)
        Assert.False(frmPopup.Visible)

        ' With nothing pending, the reload disposes the popup rather than hiding it.
        RunSQL("UPDATE Babies SET Completed = 'YES'")
        frmMain.ReloadListToolStripMenuItem.PerformClick()
        Assert.True(frmPopup.IsDisposed)
    End Sub

    <Fact>
    Public Sub CompletingAnOpenRecordTakesItOutOfTheQueue()
        Dim frmMain As Form1 = Start()
        Dim strShown As String = ""

        ' The double-click opens the selected row, so the selection is made first.
        frmMain.ListView1.Items(0).Selected = True
        WhileDialogOpen("NewBaby - Record", Sub() Raise(frmMain.ListView1, "OnDoubleClick"),
                        Sub()
                            ' Read while the dialog is open. Completed then closes Form2 and
                            ' reloads the list.
                            strShown = Forms.Form2.Label1.Text
                            Forms.Form2.Button1.PerformClick()
                        End Sub)

        Assert.Equal("Room: 101" & vbCrLf & "Mother's Name: Jane Doe" & vbCrLf & "Time Born: 08:15 AM" & vbCrLf & "Baby's Doctor: Dr. Smith", strShown)
        Assert.Equal("YES", RunSQL("SELECT Completed FROM Babies WHERE ID = 1"))
        Assert.Equal({"2|102|Mary Roe|08:15 AM|Dr. Smith|"}, Rows(frmMain))
    End Sub

    <Fact>
    Public Sub AnOpenRecordIsLockedToTheUserAndClosingItClearsTheLock()
        Dim frmMain As Form1 = Start()
        Dim strLockedRow As String = ""
        Dim strShown As String = ""

        ' The first record is opened and closed, so the second opens on the same Form2.
        frmMain.ListView1.Items(0).Selected = True
        ' Sub() Return does nothing, so the dialog is just closed. Its closing clears record 1's
        ' lock, which the last assertion checks.
        WhileDialogOpen("NewBaby - Record", Sub() Raise(frmMain.ListView1, "OnDoubleClick"), Sub() Return)
        frmMain.ListView1.Items(1).Selected = True
        WhileDialogOpen("NewBaby - Record", Sub() Raise(frmMain.ListView1, "OnDoubleClick"),
                        Sub()
                            strShown = Forms.Form2.Label1.Text
                            ' Reloaded while the record is open, so the list shows the lock that
                            ' Form2's Load set to the user name.
                            frmMain.ReloadListToolStripMenuItem.PerformClick()
                            strLockedRow = Rows(frmMain)(1)
                        End Sub)

        Assert.Contains("Mother's Name: Mary Roe", strShown)
        Assert.Equal("2|102|Mary Roe|08:15 AM|Dr. Smith|" & Environment.UserName, strLockedRow)
        ' || is SQLite concatenation. After closing, the lock is empty and the record is still
        ' pending.
        Assert.Equal("|NO", RunSQL("SELECT LockedByADUser || '|' || Completed FROM Babies WHERE ID = 2"))
        Assert.Equal("", RunSQL("SELECT LockedByADUser FROM Babies WHERE ID = 1"))
    End Sub

    <Fact>
    Public Sub ExportToExcelWritesEveryRowWithEachFieldInItsOwnColumn()
        Dim frmMain As Form1 = Start()
        Dim strFile As String = IO.Path.Combine(strFolder, "export.csv")
        ' A comma and quotes in one field test the export's quoting.
        RunSQL("UPDATE Babies SET FullName = ? WHERE ID = 1", "Doe, ""Jane""")

        ' The menu item shows Form5 as a dialog, and the export is called directly, so no save
        ' dialog is needed.
        WhileDialogOpen("NewBaby - Export To Excel", Sub() frmMain.ExportToExcelToolStripMenuItem.PerformClick(),
                        Sub() Forms.Form5.fncExportToFile(strFile))

        ' In the file, the second line's name field reads "Doe, ""Jane""", and the empty lock is
        ' written as two quotes.
        Assert.Equal({"""Room"",""Mother's Name"",""Time Born"",""Baby's Doctor"",""Locked By Computer"",""Completed""",
                      """101"",""Doe, """"Jane"""""",""08:15 AM"",""Dr. Smith"","""",""NO""",
                      """102"",""Mary Roe"",""08:15 AM"",""Dr. Smith"","""",""NO""",
                      """103"",""Ann Poe"",""08:15 AM"",""Dr. Smith"","""",""YES"""}, IO.File.ReadAllLines(strFile))
    End Sub

    <Fact>
    Public Sub TestPopUpAlertSaysTheSoundFileIsMissingAndShowsTheTestPopup()
        Dim frmMain As Form1 = Start()
        Dim blMessageShown As Boolean = False

        ' The flag only turns True if a box with that title appears. Closing it lets the click
        ' finish, after which the popup is checked.
        WhileDialogOpen("NewBaby Queue - Sound File Not Found", Sub() frmMain.TestPopUpAlertToolStripMenuItem.PerformClick(), Sub() blMessageShown = True)

        Assert.True(blMessageShown)
        Assert.Equal("NewBaby Alert Test", Forms.Form4.Label1.Text)
        Assert.True(Forms.Form4.Visible)
    End Sub

    <Fact>
    Public Sub ClosingOrSendingToTheTrayHidesTheWindowAndOpenNewBabyShowsIt()
        Dim frmMain As Form1 = Start()

        frmMain.OpenNewBabyToolStripMenuItem.PerformClick()
        Assert.True(frmMain.Visible)
        ' Closing hides the main window instead of disposing it.
        frmMain.Close()
        Assert.False(frmMain.Visible)
        Assert.False(frmMain.IsDisposed)

        frmMain.OpenNewBabyToolStripMenuItem.PerformClick()
        frmMain.SendToSystemTrayToolStripMenuItem.PerformClick()
        Assert.False(frmMain.Visible)
    End Sub

End Class
