Imports MySql.Data.MySqlClient

''' <summary>
''' What the back office calls on a Main it creates and never shows: the texts, the connection
''' and the screens it opens.
''' </summary>
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Public Sub DoSetLEG()
        ReDim LG(411, 1)
        SetLG()
        cLG = 0
        pLG = 0
    End Sub

    ''' <summary>Sets the connection and loads the settings the screens read.</summary>
    Public Sub DoSetConnectdata(connectdata As String)
        Module1.Connectdata = connectdata
        Using conn As New MySqlConnection(connectdata)
            conn.Open()
            LoadSettings(conn)
        End Using
        pLG = If(Settings(87) = "1", 1, 0)
        cLG = pLG
    End Sub

    Public Sub DoSetupProducts(external As Boolean)
        Using f As New frmSetupProducts
            f.ShowDialog()
        End Using
    End Sub

    Public Sub DoSetUsers(external As Boolean)
        Using f As New frmUsers
            f.ShowDialog()
        End Using
    End Sub

    Public Sub DoSetTables()
        Using f As New frmTables
            f.ShowDialog()
        End Using
    End Sub

    Public Sub DoChangePayment(z As Long)
        Using f As New frmChangePayment(z)
            f.ShowDialog()
        End Using
    End Sub

    Private Sub btUsers_Click(sender As Object, e As EventArgs) Handles btUsers.Click
        DoSetUsers(False)
    End Sub
End Class
