Imports System.Data.SqlClient
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection

Public Class EnhancedListViewTests
    Implements IDisposable

    Private ReadOnly server As Process
    Private ReadOnly connection As SqlConnection
    Private host As Form

    ''' <summary>
    ''' Starts the SqlServer.exe stub under mono on a free loopback port and fills table t with
    ''' three rows, so each test gets the same data.
    ''' </summary>
    Public Sub New()
        Program.Start()
        ' Port 0 makes the system choose a free port; the listener is stopped at once so the
        ' server can bind that number.
        Dim free As New TcpListener(IPAddress.Loopback, 0)
        free.Start()
        Dim iPort As Integer = CType(free.LocalEndpoint, IPEndPoint).Port
        free.Stop()
        Dim start As New ProcessStartInfo("mono", """" & Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(Program).Assembly.Location), "../../../../stubs/bin/SqlServer.exe")) & """ " & iPort)
        start.UseShellExecute = False
        start.RedirectStandardOutput = True
        server = Process.Start(start)
        ' Blocks until the server writes its first output line, so the connection below is not
        ' opened before the server is up.
        server.StandardOutput.ReadLine()
        connection = New SqlConnection("Data Source=127.0.0.1," & iPort & ";User ID=sa;Password=x;Encrypt=false;Pooling=false")
        connection.Open()
        Call New SqlCommand("CREATE TABLE t (name TEXT, age INTEGER, photo BLOB, born TEXT)", connection).ExecuteNonQuery()
        ' The born dates disagree as text and as dates: compared character by character they give
        ' Bob, Ann, Cid, as dates Ann, Bob, Cid.
        For Each row As Object() In {New Object() {"Cid", 40, New Byte() {1}, "3/1/2021"},
                                     New Object() {"Ann", DBNull.Value, DBNull.Value, "12/31/2019"},
                                     New Object() {"Bob", 25, New Byte() {2, 3}, "1/5/2020"}}
            Dim insert As New SqlCommand("INSERT INTO t VALUES (@name, @age, @photo, @born)", connection)
            insert.Parameters.AddWithValue("@name", row(0))
            insert.Parameters.AddWithValue("@age", row(1))
            insert.Parameters.AddWithValue("@photo", row(2))
            insert.Parameters.AddWithValue("@born", row(3))
            insert.ExecuteNonQuery()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The host form exists only after Filled ran and has to be closed on the UI thread.
        connection.Dispose()
        server.Kill()
        If host IsNot Nothing Then UI(Sub() host.Close())
    End Sub

    Private Function Filled() As EnhancedListView
        Return UI(Function()
                      ' Sorting needs the list's window, so the list is shown on a form of its own.
                      host = New Form
                      Dim list As New EnhancedListView
                      host.Controls.Add(list)
                      host.Show()
                      list.View = View.Details
                      list.AlternateColor = Color.LightBlue
                      Using reader As SqlDataReader = New SqlCommand("SELECT * FROM t", connection).ExecuteReader()
                          ' Fill is expected to return True for this three-row reader.
                          Assert.True(list.Fill(reader))
                      End Using
                      Return list
                  End Function)
    End Function

    Private Shared Function Cells(ByVal list As EnhancedListView) As String()
        Return UI(Function() list.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToArray())
    End Function

    <Fact>
    Public Sub FillAddsARowPerRecordWithNaColumnsAndShading()
        Dim list As EnhancedListView = Filled()

        ' Every photo cell reads NA, null or not, and so does Ann's null age.
        Assert.Equal({"Cid|40|NA|3/1/2021", "Ann|NA|NA|12/31/2019", "Bob|25|NA|1/5/2020"}, Cells(list))
        Assert.Equal({"name", "age", "photo", "born"}, UI(Function() list.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text).ToArray()))
        ' Shading alternates from the first row: AlternateColor, the default window color, then
        ' AlternateColor again.
        Assert.Equal({Color.LightBlue, SystemColors.Window, Color.LightBlue}, UI(Function() list.Items.Cast(Of ListViewItem).Select(Function(i) i.BackColor).ToArray()))
    End Sub

    <Fact>
    Public Sub ColumnClickSortsDatesAsDatesAndTextAsTextAndFlips()
        Dim list As EnhancedListView = Filled()
        ' OnColumnClick is protected, so reflection calls it as a header click would.
        Dim columnClick As MethodInfo = GetType(ListView).GetMethod("OnColumnClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim names = Function() UI(Function() list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())

        UI(Sub() columnClick.Invoke(list, {New ColumnClickEventArgs(3)}))
        Assert.Equal({"Ann", "Bob", "Cid"}, names())
        ' A second click on column 3 reverses the date order.
        UI(Sub() columnClick.Invoke(list, {New ColumnClickEventArgs(3)}))
        Assert.Equal({"Cid", "Bob", "Ann"}, names())
        ' A new column starts ascending even though column 3 was left descending.
        UI(Sub() columnClick.Invoke(list, {New ColumnClickEventArgs(0)}))
        Assert.Equal({"Ann", "Bob", "Cid"}, names())
    End Sub
End Class
