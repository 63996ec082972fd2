' Fills an EnhancedListView from a SQL Server table. The server's address comes from the command
' line, for instance 127.0.0.1,14330 for the stand-in in stubs/sqlserver.
Module Example
    <STAThread()>
    Sub Main(ByVal args As String())
        ' The server address is the only command-line argument used, and with pooling off,
        ' disposing this connection when the window closes ends the real link to the server.
        Using connection As New SqlConnection("Data Source=" & args(0) & ";User ID=sa;Password=example;Encrypt=false;Pooling=false")
            connection.Open()
            Call New SqlCommand("CREATE TABLE downloads (file TEXT, size INTEGER, data BLOB, fetched TEXT)", connection).ExecuteNonQuery()
            ' The second row stores DBNull for both size and data, so the table, and the list
            ' filled from it, holds empty cells.
            For Each row As Object() In {New Object() {"song.mp3", 4096, New Byte() {1, 2}, "3/1/2021"},
                                         New Object() {"clip.avi", DBNull.Value, DBNull.Value, "12/31/2019"},
                                         New Object() {"notes.txt", 12, New Byte() {3}, "1/5/2020"}}
                ' Each row gets a new command, so its four parameters never pile up from the
                ' previous row.
                Dim insert As New SqlCommand("INSERT INTO downloads VALUES (@file, @size, @data, @fetched)", connection)
                insert.Parameters.AddWithValue("@file", row(0))
                insert.Parameters.AddWithValue("@size", row(1))
                insert.Parameters.AddWithValue("@data", row(2))
                insert.Parameters.AddWithValue("@fetched", row(3))
                insert.ExecuteNonQuery()
            Next
            Dim list As New Snootch.EnhancedListView
            list.View = View.Details
            list.Dock = DockStyle.Fill
            list.AlternateColor = Color.LightSteelBlue
            ' Fill must read every row inside this Using block, because the reader is closed
            ' before the window appears.
            Using reader As SqlDataReader = New SqlCommand("SELECT * FROM downloads", connection).ExecuteReader()
                list.Fill(reader)
            End Using
            Dim window As New Form
            window.Text = "EnhancedListView example"
            window.Controls.Add(list)
            Application.Run(window)
        End Using
    End Sub
End Module
