''' <summary>
''' Export To Excel: writes every Babies row to a .csv file, which Excel opens.
''' </summary>
Public Class Form5

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Cancelling the save dialog writes nothing.
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            fncExportToFile(SaveFileDialog1.FileName)
        End If

    End Sub

    ''' <summary>
    ''' Public so it can run without the save dialog. Reads every Babies row, completed and locked
    ''' ones included, and writes a header line and then one line per row. Any failure closes
    ''' whatever was opened and shows the message instead of throwing.
    ''' </summary>
    Public Sub fncExportToFile(ByVal strFileName As String)

        Dim strConnection As String
        Dim conDB As System.Data.OleDb.OleDbConnection = Nothing
        Dim cmdDB As System.Data.OleDb.OleDbCommand
        Dim ds As System.Data.OleDb.OleDbDataReader
        Dim strPassword As String
        Dim strLine As String
        Dim fsMyFile As System.IO.StreamWriter = Nothing

        strPassword = "YOUR_DB_PASSWORD"

        Try

            strConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Form1.strDataPath & "\NewBabyDB.mdb;Jet OLEDB:Database Password= '" & strPassword & "';"
            conDB = New System.Data.OleDb.OleDbConnection(strConnection)
            conDB.Open()

            ' There is no WHERE clause, unlike the queue, so completed rows are exported too. ID
            ' only sets the order and is not written.
            cmdDB = New System.Data.OleDb.OleDbCommand("SELECT Room, FullName, TimeBorn, BabyDoctor, LockedByADUser, Completed FROM Babies ORDER BY ID", conDB)
            ds = cmdDB.ExecuteReader

            ' False overwrites an existing file instead of appending to it.
            fsMyFile = New System.IO.StreamWriter(strFileName, False)
            fsMyFile.WriteLine("""Room"",""Mother's Name"",""Time Born"",""Baby's Doctor"",""Locked By Computer"",""Completed""")

            While ds.Read()
                ' Every field is quoted, with its quotes doubled, so that a comma stays in its column.
                strLine = ""
                For Each strColumn As String In New String() {"Room", "FullName", "TimeBorn", "BabyDoctor", "LockedByADUser", "Completed"}
                    ' For example, the value Doe, "Jane" is written as "Doe, ""Jane""", after a
                    ' comma.
                    strLine = strLine & ",""" & ds.Item(strColumn).ToString.Replace("""", """""") & """"
                Next
                ' Substring(1) drops the comma that the loop puts before the first field.
                fsMyFile.WriteLine(strLine.Substring(1))
            End While

            fsMyFile.Close()
            conDB.Close()

            ' Reached only when every row was written.
            Label1.Text = "Exported to " & strFileName

        Catch ex As Exception

            If fsMyFile IsNot Nothing Then fsMyFile.Close()
            If conDB IsNot Nothing Then conDB.Close()
            MessageBox.Show("An Error Occurred Exporting the records: " & ex.Message, "NewBaby - Export To Excel")

        End Try

    End Sub

End Class
