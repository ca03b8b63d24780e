Imports MySql.Data.MySqlClient

Partial Module Module1

    ''' <summary>Name of the logged-in user.</summary>
    Public ReadOnly Property User As String
        Get
            Return Main.currentusername
        End Get
    End Property

    ''' <summary>A settings log block into the electronic journal, through tblactions like the program start.</summary>
    Sub SaveConfigLog(dbconn As MySqlConnection, logtext As String)
        createaction(dbconn, enServerations.ejournal, logtext, "", My.Computer.Name, False, CStr(Main.currentuserid))
    End Sub

    ''' <summary>Shows a runtime error caught by On Error and registers it with where it happened and who was logged in.</summary>
    Sub ShowErrorMessages(lErr As ErrObject, description As String, style As MsgBoxStyle, formname As String, procedure As String, username As String)
        RegisterError(lErr.Number & " " & description & " (" & username & ")", formname & "." & procedure, False)
        MsgBox(description, style Or MsgBoxStyle.Critical, formname & " - " & procedure)
    End Sub

    ''' <summary>Edits value on the keyboard screen; Abort there aborts owner too.</summary>
    Sub KeyboardInput(owner As Form, caption As String, ByRef value As String)
        frmkeyboard.txtresult.Text = value
        frmkeyboard.Text = caption
        frmkeyboard.ShowDialog(owner)
        If frmkeyboard.DialogResult = DialogResult.OK Then
            value = frmkeyboard.result
        ElseIf frmkeyboard.DialogResult = DialogResult.Abort Then
            owner.DialogResult = DialogResult.Abort
        End If
    End Sub

    ''' <summary>
    ''' Sends the turnover of Z lZ per VAT rate (training tickets left out) to the Presys database
    ''' of Settings 81-84, table tblkassaz; True when it was written.
    ''' </summary>
    Function PushZtoPresys(lZ As Integer) As Boolean
        If Settings(81) = "" Or Settings(82) = "" Then
            RegisterError(GetLG(88, False), "PushZtoPresys", False)
            Return False
        End If
        Try
            Dim rows As New List(Of Object())
            Using conn As New MySqlConnection(Connectdata)
                conn.Open()
                Dim cmd As New MySqlCommand("select z.flddatetime, d.fldtva, sum(d.fldqty * d.fldprice) from tblz z join tblticket t on t.fldz = z.fldz join tblticketdetail d on d.fldticketid = t.fldticketid where z.fldz = ?z and t.fldtraining = '0' group by z.flddatetime, d.fldtva", conn)
                cmd.Parameters.AddWithValue("?z", lZ)
                Using dr = cmd.ExecuteReader()
                    While dr.Read()
                        rows.Add({dr(0), dr(1), dr(2)})
                    End While
                End Using
            End Using
            If rows.Count = 0 Then Return False
            Using presys As New MySqlConnection("server=" & Settings(81) & ";database=" & Settings(82) & ";uid=" & Settings(83) & ";pwd=" & Settings(84) & ";")
                presys.Open()
                For Each row In rows
                    Dim cmd As New MySqlCommand("replace into tblkassaz (fldterminal, fldz, flddatetime, fldtva, fldamount) values (?terminal, ?z, ?datetime, ?tva, ?amount)", presys)
                    cmd.Parameters.AddWithValue("?terminal", My.Computer.Name)
                    cmd.Parameters.AddWithValue("?z", lZ)
                    cmd.Parameters.AddWithValue("?datetime", row(0))
                    cmd.Parameters.AddWithValue("?tva", row(1))
                    cmd.Parameters.AddWithValue("?amount", row(2))
                    cmd.ExecuteNonQuery()
                Next
            End Using
            Return True
        Catch ex As Exception
            RegisterError(GetLG(89, False) & " " & ex.Message, "PushZtoPresys", False)
            Return False
        End Try
    End Function
End Module
