' Starts the SQL Server stand-in of stubs/SqlServer on the port of the tests' connection setting, with a
' new database file and src/TrialDB.sql, and stops it when the tests end.
Public Class StandIn
    Implements IDisposable

    Public Shared ReadOnly Setting As String = ConfigurationManager.ConnectionStrings("TrialDB").ConnectionString
    Private ReadOnly Server As Process

    Public Sub New()
        Dim root = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../.."))
        Dim project = Path.Combine(root, "stubs/SqlServer")
        ' DataSource is expected as host,port, and the part after the first comma is taken as the
        ' port; a setting without a comma throws here.
        Dim port = New SqlConnectionStringBuilder(Setting).DataSource.Split(","c)(1)
        Process.Start(New ProcessStartInfo("dotnet", $"build -nologo -v q ""{project}""") With {.UseShellExecute = False}).WaitForExit()
        Server = Process.Start(New ProcessStartInfo("dotnet", $"""{project}/bin/Debug/net10.0/SqlServer.dll"" {port} ""{Path.GetTempFileName()}.db"" ""{root}/src/TrialDB.sql""") With {.UseShellExecute = False})
        ' Polls the port up to 100 times, 200 ms apart (about 20 seconds), so tests wait until the
        ' server accepts connections; if it never does, the loop simply ends and the tests fail on
        ' their first query.
        For tries = 1 To 100
            Try
                Using client As New Net.Sockets.TcpClient("127.0.0.1", CInt(port))
                End Using
                Exit For
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(200)
            End Try
        Next
    End Sub

    Public Shared Function Query(sql As String, ParamArray values As String()) As DataTable
        Using con As New SqlConnection(Setting), adapter As New SqlDataAdapter(sql, con)
            For i = 0 To values.Length - 1
                adapter.SelectCommand.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim table As New DataTable
            adapter.Fill(table)
            Return table
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Kill()
    End Sub
End Class

Public Class FormTests
    Implements IClassFixture(Of StandIn)

    Public Sub New()
        StandIn.Query("Delete from Table_Bill")
    End Sub

    ' Clicks Submit and closes the "Sucessfully Inserted" box from a timer that ticks inside its modal loop.
    Private Shared Sub Submit(form As Form1, bill As String, fromDate As Date?, toDate As Date?, rate As String)
        ' Find does not search nested containers, so each control must sit directly on the form; a
        ' missing name throws IndexOutOfRangeException at (0).
        form.Controls.Find("txt_bill", False)(0).Text = bill
        form.Controls.Find("txt_shop", False)(0).Text = "A-1"
        form.Controls.Find("txt_rate", False)(0).Text = rate
        If fromDate.HasValue Then CType(form.Controls.Find("DT_From", False)(0), DateTimePicker).Value = fromDate.Value
        If toDate.HasValue Then CType(form.Controls.Find("DT_to", False)(0), DateTimePicker).Value = toDate.Value
        Dim closer As New Timer With {.Interval = 100}
        ' The timer ticks inside the message box's modal loop and closes every open form except
        ' the one under test; the Finally disposes it even when the click throws.
        AddHandler closer.Tick, Sub() Application.OpenForms.OfType(Of Form).Where(Function(f) f IsNot form).ToList().ForEach(Sub(f) f.Close())
        closer.Start()
        Try
            CType(form.Controls.Find("btn_submit", False)(0), Button).PerformClick()
        Finally
            closer.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub OpeningFillsTheGridWithEveryBill()
        ' @p1 is reused for three columns, so all three get the same date.
        StandIn.Query("Insert into Table_Bill values (@p0,@p1,@p2,@p1,@p1,0,100,0)", "1", "01/05/2026", "A-1")
        StandIn.Query("Insert into Table_Bill values (@p0,@p1,@p2,@p1,@p1,0,200,0)", "2", "02/05/2026", "B-2")
        Using form As New Form1()
            form.Show()
            Assert.Equal({"1 A-1", "2 B-2"}, CType(form.Controls.Find("DataGridView1", False)(0), DataGridView).Rows.Cast(Of DataGridViewRow).Select(Function(r) $"{r.Cells(0).Value} {r.Cells(2).Value}"))
        End Using
    End Sub

    <Fact>
    Public Sub SubmitInsertsTheBillWithItsMonthsAndAmount()
        Using form As New Form1()
            form.Show()
            ' From 15 Nov 2025 to 10 Feb 2026 the expected month count is 3, and the amount is 3 ×
            ' 500 = 1500.
            Submit(form, "7", New Date(2025, 11, 15), New Date(2026, 2, 10), "500")
            Dim row = CType(form.Controls.Find("DataGridView1", False)(0), DataGridView).Rows.Cast(Of DataGridViewRow).Single()
            Assert.Equal({"7", "3", "500", "1500"}, {row.Cells(0).Value, row.Cells(5).Value, row.Cells(6).Value, row.Cells(7).Value})
        End Using
        ' With the dates as the form opens them, From and To are the same day. An insert that the database
        ' refuses (a Bill No already there, under a unique index) leaves the next Submit working.
        StandIn.Query("Create unique index bill_no on Table_Bill (b_no)")
        Using form As New Form1()
            form.Show()
            Assert.Throws(Of SqlException)(Sub() Submit(form, "7", Nothing, Nothing, "500"))
            Submit(form, "8", Nothing, Nothing, "500")
        End Using
        StandIn.Query("Drop index bill_no")
        Dim table = StandIn.Query("Select b_no, months, amount from Table_Bill order by b_no")
        ' Bill 8 used the same-day default dates, giving 0 months and an amount of 0.
        Assert.Equal({"7 3 1500", "8 0 0"}, table.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)))
    End Sub

    <Fact>
    Public Sub ABillNoThatIsNotANumberThrowsBeforeTheConnectionOpens()
        Using form As New Form1()
            form.Show()
            Assert.Throws(Of InvalidCastException)(Sub() Submit(form, "B-7", Nothing, Nothing, "500"))
            ' Reads the form's private instance field con by reflection, so this depends on Form1
            ' keeping that exact field name.
            Dim con = CType(GetType(Form1).GetField("con", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form), SqlConnection)
            Assert.Equal(ConnectionState.Closed, con.State)
        End Using
        Assert.Empty(StandIn.Query("Select * from Table_Bill").Rows)
    End Sub
End Class
