Imports MySql.Data.MySqlClient

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A register database upgraded by the register itself (its Main loaded once), with two Zs of
''' tickets, as the back office finds it.
''' </summary>
Public NotInheritable Class Backoffice

    ''' <summary>
    ''' The test connection strings below are built from this database name.
    ''' </summary>
    Public Const Database As String = "dalbelix_backoffice"
    Public Shared ReadOnly ConnectionString As String = "server=127.0.0.1;database=" & Database & ";uid=dalbelix;pwd=dalbelix;"
    ''' <summary>A connection that fails: its database does not exist.</summary>
    Public Shared ReadOnly Unreachable As String = "server=127.0.0.1;database=dalbelix_none;uid=dalbelix;pwd=dalbelix;"

    Public Shared Sub NewDatabase()
        ' The connection names no database, so the drop and create work whether or not it exists.
        Using conn As New MySqlConnection("server=127.0.0.1;uid=dalbelix;pwd=dalbelix;")
            conn.Open()
            Call New MySqlCommand("drop database if exists " & Database & "; create database " & Database, conn).ExecuteNonQuery()
        End Using
        Dim bin = AppDomain.CurrentDomain.BaseDirectory
        Using conn As New MySqlConnection(ConnectionString)
            conn.Open()
            ' The schema must run before the seed, which fills its tables.
            For Each file In {"schema.sql", "seed.sql"}
                Call New MySqlScript(conn, IO.File.ReadAllText(Path.Combine(bin, file))).Execute()
            Next
        End Using
        ' Written as plain text into the program's own folder, where the register's start reads
        ' its connection from.
        IO.File.WriteAllText(Path.Combine(Dalbelix.My.MyProject.Application.Info.DirectoryPath, "startup.txt"), ConnectionString)
        Dim register As New Dalbelix.Main()
        ' Showing the register's main form runs its start, which upgrades the fresh database; it
        ' is closed right after.
        register.Show()
        register.Close()
        ' Inserted after the upgrade. Z 1 holds ticket 1: 2 × 2.50 + 2.00 = 7.00, paid in cash. Z
        ' 2 holds ticket 2: 12.00, paid 2.00 cash and 10.00 by Visa. Ticket 3 has Z 0 and stays
        ' open at 2.20.
        Execute("insert into tblz (fldz, flddatetime) values (1, '2026-01-01 20:00:00'), (2, '2026-01-02 20:00:00');" &
            "insert into tblticket (fldticketid, fldz, flduserid, flddatetime, fldterminal, fldtotal) values " &
            "(1, 1, 1, '2026-01-01 12:00:00', 'pc1', 7.00), (2, 2, 2, '2026-01-02 12:00:00', 'pc2', 12.00), (3, 0, 1, now(), 'pc1', 2.20);" &
            "insert into tblticketdetail (fldticketid, fldindex, fldproductid, flddescription, fldqty, fldprice, fldtva) values " &
            "(1, 1, 4, 'Cola', 2, 2.50, 21), (1, 2, 5, 'Koffie', 1, 2.00, 21), (2, 1, 6, 'Spaghetti', 1, 12.00, 12), (3, 1, 5, 'Koffie', 1, 2.20, 21);" &
            "insert into tblticketpay (fldticketid, fldpaymethod, fldamount) values (1, 'Cash', 7.00), (2, 'Cash', 2.00), (2, 'Visa', 10.00), (3, 'Cash', 2.20);")
    End Sub

    ''' <summary>
    ''' Each call opens its own connection and returns the first column of the first row.
    ''' </summary>
    Public Shared Function Query(sql As String) As Object
        Using conn As New MySqlConnection(ConnectionString)
            conn.Open()
            Return New MySqlCommand(sql, conn).ExecuteScalar()
        End Using
    End Function

    Public Shared Sub Execute(sql As String)
        Using conn As New MySqlConnection(ConnectionString)
            conn.Open()
            Call New MySqlCommand(sql, conn).ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>The back office as its main form opens it, with the connection it keeps.</summary>
    Public Shared Function Open() As alvorix.frmBackofficeMain
        ' Set before the form is built, so the form uses this database.
        alvorix.My.MySettings.Default.connectdata = ConnectionString
        Dim main As New alvorix.frmBackofficeMain()
        main.Show()
        ' Lets the form's load handling finish before the caller reads it.
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>Picks Zs by number in a report form's range combos.</summary>
    Public Shared Sub SelectRange(from As ToolStripComboBox, [to] As ToolStripComboBox, fromZ As Long, toZ As Long)
        ' First throws if no item carries the given Z number, so a missing Z fails the test at
        ' this point.
        from.SelectedItem = from.Items.Cast(Of backofficelibrary.lstItem).First(Function(i) i.GetID = fromZ)
        [to].SelectedItem = [to].Items.Cast(Of backofficelibrary.lstItem).First(Function(i) i.GetID = toZ)
    End Sub
End Class
