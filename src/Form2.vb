''' <summary>
''' One queued record, opened by double-clicking its row in Form1. The record is locked to this
''' user while the form is open, and Completed takes it out of the queue.
''' </summary>
Public Class Form2

    Public strRecNumber As String

    ''' <summary>
    ''' Runs on every ShowDialog, because closing a dialog destroys its window, so each record
    ''' that Form1 opens through the same default instance shows its own data.
    ''' </summary>
    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim conDB As System.Data.OleDb.OleDbConnection = Nothing
        Dim cmdDB As System.Data.OleDb.OleDbCommand
        Dim ds As System.Data.OleDb.OleDbDataReader

        Label1.Text = ""

        fncUpdateRecord("UPDATE Babies SET LockedByADUser = ? WHERE ID = ?", Environment.UserName)

        Try

            conDB = fncOpenDatabase()

            cmdDB = New System.Data.OleDb.OleDbCommand("SELECT Room, FullName, TimeBorn, BabyDoctor FROM Babies WHERE ID = ?", conDB)
            cmdDB.Parameters.AddWithValue("?", CInt(strRecNumber))
            ds = cmdDB.ExecuteReader

            While ds.Read()
                Label1.Text = "Room: " & ds.Item("Room").ToString & vbCrLf & _
                              "Mother's Name: " & ds.Item("FullName").ToString & vbCrLf & _
                              "Time Born: " & ds.Item("TimeBorn").ToString & vbCrLf & _
                              "Baby's Doctor: " & ds.Item("BabyDoctor").ToString
            End While

            conDB.Close()

        Catch ex As Exception

            If conDB IsNot Nothing Then conDB.Close()
            MessageBox.Show("An Error Occurred Reading the record: " & ex.Message, "NewBaby - Record")

        End Try

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        fncUpdateRecord("UPDATE Babies SET Completed = ? WHERE ID = ?", "YES")

        Me.Close()

        Form1.fncRELoadListView()

    End Sub

    Private Sub Form2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The record is no longer open, so its lock is cleared.
        fncUpdateRecord("UPDATE Babies SET LockedByADUser = ? WHERE ID = ?", "")

    End Sub

    ''' <summary>
    ''' Opens the database at Form1's path with the connection string that Form1 builds.
    ''' </summary>
    Private Function fncOpenDatabase() As System.Data.OleDb.OleDbConnection

        Dim conDB As System.Data.OleDb.OleDbConnection
        Dim strPassword As String

        strPassword = "YOUR_DB_PASSWORD"

        conDB = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Form1.strDataPath & "\NewBabyDB.mdb;Jet OLEDB:Database Password= '" & strPassword & "';")
        conDB.Open()

        Return conDB

    End Function

    ''' <summary>
    ''' Sets one field of this record: the statement's first ? is the value, the second the ID.
    ''' </summary>
    Private Sub fncUpdateRecord(ByVal strSQLStatement As String, ByVal strValue As String)

        Dim conDB As System.Data.OleDb.OleDbConnection = Nothing
        Dim cmdDB As System.Data.OleDb.OleDbCommand

        Try

            conDB = fncOpenDatabase()

            cmdDB = New System.Data.OleDb.OleDbCommand(strSQLStatement, conDB)
            cmdDB.Parameters.AddWithValue("?", strValue)
            cmdDB.Parameters.AddWithValue("?", CInt(strRecNumber))
            cmdDB.ExecuteNonQuery()

            conDB.Close()

        Catch ex As Exception

            If conDB IsNot Nothing Then conDB.Close()
            MessageBox.Show("An Error Occurred Updating the record: " & ex.Message, "NewBaby - Record")

        End Try

    End Sub

End Class
