''' <summary>
''' Dialog that lists the current user's ten newest tickets that have a non-zero total and an fldz
''' of zero, and lets the user pick one to recycle. GetTicketToRecycle fills the grid from MySQL.
''' The Recycle button copies the chosen row's ticket id and pay method into shared fields, then
''' closes with OK. Cancel closes with Cancel, and the HID cancel key closes with Abort.
''' </summary>
Public Class frmRecycle
    Private Sub frmRecycle_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        If HIDCancel(e.KeyChar) Then
            Me.DialogResult = Windows.Forms.DialogResult.Abort

        End If
    End Sub
    Sub GetTicketToRecycle()
        Dim dbconn As New MySql.Data.MySqlClient.MySqlConnection(connectdata)
        Try
            Dim mysqlcommand As MySql.Data.MySqlClient.MySqlCommand
            Dim mysqlresult As MySql.Data.MySqlClient.MySqlDataReader
            Dim strsql As String = ""
            Dim intRowCounter As Integer
            ' Cuts the grid back to its header row, so a repeated call does not append duplicates
            ' and data rows start at index 1.
            vsRecycle.Rows.Count = 1

            dbconn.Open()
            ' The subquery keeps only the first payment row's method, so a split payment shows one
            ' method.
            strsql = "select fldticketid,fldtotal,(select fldpaymethod from tblticketpay where tblticket.fldticketid = tblticketpay.fldticketid limit 1) as paymethod  from tblticket where fldtotal <> 0 and flduserid = @userid and fldz = 0 order by tblticket.fldticketid desc limit 10;"
            mysqlcommand = New MySql.Data.MySqlClient.MySqlCommand(strsql, dbconn)
            mysqlcommand.Parameters.AddWithValue("@userid", Main.currentuserid)
            mysqlresult = mysqlcommand.ExecuteReader
            While mysqlresult.Read
                vsRecycle.Rows.Count += 1
                ' The new row is the last index: after the header and two rows, Count is 3, so the
                ' row is 2.
                intRowCounter = vsRecycle.Rows.Count - 1
                vsRecycle.Item(intRowCounter, "fldticketid") = mysqlresult.Item("fldticketid")
                vsRecycle.Item(intRowCounter, "fldtotal") = mysqlresult.Item("fldtotal")
                vsRecycle.Item(intRowCounter, "paymethod") = mysqlresult.Item("paymethod")

            End While
            mysqlresult.Close()

        Catch ex As Exception
            ' Errors are logged rather than raised, so the grid keeps any rows loaded before the
            ' failure.
            RegisterError(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod.Name, False)
        Finally
            If dbconn.State <> ConnectionState.Closed Then
                dbconn.Close()
            End If
        End Try
    End Sub

    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btRecycle_Click(sender As Object, e As EventArgs) Handles btRecycle.Click
        ' Row 0 is the header, so with no data row selected the dialog stays open.
        If vsRecycle.Row > 0 Then
            ' Both values are set before DialogResult, so the caller can read them once the dialog
            ' closes.
            paymethod = vsRecycle.Item(vsRecycle.Row, "paymethod")
            RecycleTicketID = vsRecycle.Item(vsRecycle.Row, "fldticketid")
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
End Class
