' Reads a bill's number, dates, shop and monthly rate from the form, then computes a month count
' and amount. It inserts one row into Table_Bill and reloads the whole table into the grid.
' Loading the form fills the grid the same way, sharing one connection.
Imports System.Data.SqlClient
Public Class Form1
    Private con As New SqlConnection(ConfigurationManager.ConnectionStrings("TrialDB").ConnectionString)
    Private b_no As Integer
    Private d_date As Date
    Private f_date As Date
    Private t_date As Date
    Private s_no As String
    Private rate As Integer

    Private Sub btn_submit_Click(sender As Object, e As EventArgs) Handles btn_submit.Click
        ' Implicit text-to-Integer conversion, so non-numeric input throws before anything is
        ' written.
        b_no = txt_bill.Text
        d_date = DT_date.Value.Date
        f_date = DT_From.Value.Date
        t_date = DT_to.Value.Date
        s_no = txt_shop.Text
        rate = txt_rate.Text

        Dim zerodate As New DateTime(1, 1, 1)
        Dim span = t_date - f_date
        Dim yr = (zerodate + span).Year - 1
        ' Counts calendar-month boundaries and ignores days, e.g. 31 Jan to 1 Mar gives (3-1)+12*0
        ' = 2.
        Dim months = (t_date.Month - f_date.Month) + 12 * (t_date.Year - f_date.Year)
        Dim amount = (rate * months)
        con.Open()
        ' The values are positional, so their order must match Table_Bill's column order.
        Dim cmd = New SqlCommand("Insert into Table_Bill values (@b_no,@d_date,@s_no,@f_date,@t_date,@months,@rate,@amount);", con)
        cmd.Parameters.AddWithValue("@b_no", CStr(b_no))
        cmd.Parameters.AddWithValue("@d_date", CStr(d_date))
        cmd.Parameters.AddWithValue("@s_no", s_no)
        cmd.Parameters.AddWithValue("@f_date", CStr(f_date))
        cmd.Parameters.AddWithValue("@t_date", CStr(t_date))
        cmd.Parameters.AddWithValue("@months", CStr(months))
        cmd.Parameters.AddWithValue("@rate", CStr(rate))
        cmd.Parameters.AddWithValue("@amount", CStr(amount))
        ' The connection closes even if the insert throws; the message and reload then never run.
        Try
            cmd.ExecuteNonQuery()
        Finally
            con.Close()
        End Try
        MsgBox("Sucessfully Inserted")
        LoadDatainGrid()

    End Sub
    Private Sub LoadDatainGrid()
        Dim cmd As New SqlCommand("Select * from Table_Bill", con)
        Dim adapter As New SqlDataAdapter(cmd)
        Dim dt As New DataTable
        ' Fill opens and closes the connection itself when it is closed.
        adapter.Fill(dt)
        DataGridView1.DataSource = dt
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadDatainGrid()
    End Sub
End Class
