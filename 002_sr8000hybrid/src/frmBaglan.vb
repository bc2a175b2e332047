' Lets the user choose a SQL Server database and table for the program to use. Button12 builds a
' connection string from the server, user and password on the Ayarlar form, lists the databases in
' ComboBox5, then lists the chosen database's tables in ComboBox6 and ComboBox7. Picking another
' database reconnects and refills ComboBox6. All handlers share the connection SQLBaglantisiY and
' the SQLServerAdi, SQLUserName and SQLPassword values that Button12 sets, so Button12 must run
' before a database change can connect. Button11 then commits the selected table.
Imports System.Data.SqlClient

Public Class frmBaglan

    Public Sub Button12_Click(sender As System.Object, e As System.EventArgs) Handles Button12.Click
        Dim Servername As String
        Dim kactane As Integer
        Dim baglantimetni As String
        Servername = Ayarlar.ComboBox4.Text
        'SQL Server sürümü alınıyor
        kactane = InStr(Servername, "- Sürüm:")
        If kactane > 0 Then
            Servername = Mid(Servername, 1, kactane - 2)
            SQLSurumu = Mid(Ayarlar.ComboBox4.Text, kactane + 9)
            SQLSurumu = Trim(Str(Val(SQLSurumu)))
        End If
        SQLUserName = Ayarlar.TextBox56.Text
        SQLPassword = Ayarlar.TextBox57.Text

        SQLServerAdi = Servername
        ' No database is named yet, so the login's default database is used; that is enough to
        ' read sys.databases.
        baglantimetni = "server=" & SQLServerAdi & ";uid=" & SQLUserName & ";pwd=" & SQLPassword & ";"
        Cursor.Current = Cursors.WaitCursor
        Combo5ten = True
        ComboBox5.Items.Clear()
        Try
            SQLBaglantisiY.Close()
            SQLBaglantisiY = New SqlConnection(baglantimetni)

            SQLBaglantisiY.Open()

            Using cmdo As New SqlCommand("SELECT name from sys.databases", SQLBaglantisiY)
                Using rdr As IDataReader = cmdo.ExecuteReader()
                    While rdr.Read()
                        ComboBox5.Items.Add(rdr(0).ToString)
                    End While
                End Using
            End Using
            ' After Clear the index is -1, so setting it to 0 raises
            ' ComboBox5_SelectedIndexChanged, which reconnects and fills ComboBox6 before the code
            ' below repeats that work.
            If ComboBox5.Items.Count > 0 Then ComboBox5.SelectedIndex = 0
            ' No database was listed, so the table lists are left as they are and the handler
            ' stops here.
            If ComboBox5.Text = "" Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            ' Whichever state the connection is in, it is replaced by one bound to the selected
            ' database, so INFORMATION_SCHEMA below reports that database's tables.
            baglantimetni = "server=" & SQLServerAdi & ";uid=" & SQLUserName & ";pwd=" & SQLPassword & ";database=" & ComboBox5.Text
            If SQLBaglantisiY.State <> ConnectionState.Open Then
                SQLBaglantisiY = New SqlConnection(baglantimetni)
                SQLBaglantisiY.Open()
            Else
                SQLBaglantisiY.Close()
                SQLBaglantisiY = New SqlConnection(baglantimetni)
                SQLBaglantisiY.Open()
            End If
            ComboBox6.Items.Clear()
            ComboBox7.Items.Clear()
            Using cmdo As New SqlCommand("SELECT * from INFORMATION_SCHEMA.TABLES", SQLBaglantisiY)
                Using rdr As IDataReader = cmdo.ExecuteReader()


                    While rdr.Read()
                        Dim xx As Integer
                        xx = rdr.GetOrdinal("TABLE_NAME")

                        ' UCase makes both prefix checks case-insensitive. For example,
                        ' "spt_values" and "MSreplication_options" are skipped. Views also appear,
                        ' because TABLE_TYPE is not filtered.
                        If UCase(Mid(rdr(xx).ToString, 1, 4)) = "SPT_" Then
                        ElseIf UCase(Mid(rdr(xx).ToString, 1, 6)) = "MSREPL" Then
                        Else
                            ComboBox6.Items.Add(rdr(xx).ToString)
                            ComboBox7.Items.Add(rdr(xx).ToString)
                        End If
                    End While
                End Using
            End Using
            If ComboBox6.Items.Count > 0 Then ComboBox6.SelectedIndex = 0
            Combo5ten = False
        Catch ex As Exception
            ' Any failure in connecting or reading ends up here. In that case Combo5ten keeps the
            ' True value set above.
            MessageBox.Show("Bağlantı kurulamadı " & ex.Message)

        End Try
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        Dim baglantimetni As String
        Cursor.Current = Cursors.WaitCursor
        baglantimetni = "server=" & SQLServerAdi & ";uid=" & SQLUserName & ";pwd=" & SQLPassword & ";database=" & ComboBox5.Text
        Try
            ' This refills only ComboBox6. ComboBox7 keeps the tables that Button12 listed.
            If SQLBaglantisiY.State <> ConnectionState.Open Then
                SQLBaglantisiY = New SqlConnection(baglantimetni)
                SQLBaglantisiY.Open()
            Else
                SQLBaglantisiY.Close()
                SQLBaglantisiY = New SqlConnection(baglantimetni)
                SQLBaglantisiY.Open()
            End If
            ComboBox6.Items.Clear()


            Using cmdo As New SqlCommand("SELECT * from INFORMATION_SCHEMA.TABLES", SQLBaglantisiY)
                Using rdr As IDataReader = cmdo.ExecuteReader()


                    While rdr.Read()
                        Dim xx As Integer
                        xx = rdr.GetOrdinal("TABLE_NAME")

                        If UCase(Mid(rdr(xx).ToString, 1, 4)) = "SPT_" Then
                        ElseIf UCase(Mid(rdr(xx).ToString, 1, 6)) = "MSREPL" Then
                        Else
                            ComboBox6.Items.Add(rdr(xx).ToString)
                        End If
                    End While
                End Using
            End Using
            If ComboBox6.Items.Count > 0 Then ComboBox6.SelectedIndex = 0

        Catch ex As Exception
            ' Unlike Button12, this message leaves out the exception text.
            MessageBox.Show("Bağlantı kurulamadı")

        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Turns on SQL use both on the Ayarlar checkbox and in SQLKullan, stores the chosen table, and
    ''' then calls OMR_Ac before insertkomutlari, in that order.
    ''' </summary>
    Public Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click
        Ayarlar.CheckBox16.Checked = True
        SQLKullan = True
        SQLTabloAdi = ComboBox6.Text
        Sek_Oku.OMR_Ac()
        Ayarlar.insertkomutlari()
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Ayarlar.Button13_Click(sender, e)
    End Sub

    Private Sub Command4_Click(sender As Object, e As EventArgs) Handles Command4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps SQLKullan equal to this checkbox. Setting Checked in frmBaglan_Load raises this
    ''' handler again with the same value.
    ''' </summary>
    Private Sub CheckBox16_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox16.CheckedChanged
        If CheckBox16.Checked Then
            SQLKullan = True
        Else
            SQLKullan = False
        End If
    End Sub

    Private Sub frmBaglan_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Restores the form from the stored values, so a previous database and table choice shows
        ' up as text before any connection is made.
        If SQLKullan Then
            CheckBox16.Checked = True
        Else
            CheckBox16.Checked = False
        End If
        ComboBox5.Text = sqlvt
        ComboBox6.Text = SQLTabloAdi
    End Sub

End Class
