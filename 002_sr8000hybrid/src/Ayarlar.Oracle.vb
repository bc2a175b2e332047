' Lets the user move OMR form results between the scanner's data and a SQL Server or Oracle
' database, and pick display colors by sampling an image. Button9 and ComboBox5 open the Oracle
' and SQL Server connections and fill the table lists. Button15 then builds a CREATE TABLE and a
' matching parameterised INSERT from the form layout, and ComboBox7/ComboBox10 list a chosen
' table's columns. Button11 and Button14 show up to 100 rows of a table, with binary columns drawn
' as images. The color steps need Command2 first, then a mouse pick on Picture1, and they share
' the HangiRenk slot and the EskiIndex foreground choice.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Friend Class Ayarlar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The last foreground choice passed to OnRenkSec, kept so that a new background pick in
    ''' Picture1_MouseUp can apply it again to the current slot.
    ''' </summary>
    Private EskiIndex As Short
    ''' <summary>
    ''' The pixel color sampled from Picture1, held as Object so the late-bound GetPixel result can
    ''' be stored and later printed with ToString.
    ''' </summary>
    Private AnaRenk As Object

    ''' <summary>
    ''' Turns free text into an ASCII identifier. It maps Turkish letters to plain ones, and it
    ''' turns the listed punctuation and spaces into underscores. Any character whose Asc code is
    ''' below 48 or above 127 also becomes an underscore. For example, "Öğrenci No." gives
    ''' "Ogrenci_No_". Digits and the other characters from 48 to 127 are kept. Each test runs on
    ''' the result of the tests before it, so a letter mapped to ASCII passes the later range
    ''' checks.
    ''' </summary>
    Private Function IngilizceyeCevir(ByVal gelen As String) As String
        IngilizceyeCevir = ""
        Dim i As Integer
        For i = 1 To Len(gelen)
            If Mid(gelen, i, 1) = "İ" Then Mid(gelen, i, 1) = "I"
            If Mid(gelen, i, 1) = "Ğ" Then Mid(gelen, i, 1) = "G"
            If Mid(gelen, i, 1) = "Ş" Then Mid(gelen, i, 1) = "S"
            If Mid(gelen, i, 1) = "Ç" Then Mid(gelen, i, 1) = "C"
            If Mid(gelen, i, 1) = "Ö" Then Mid(gelen, i, 1) = "O"
            If Mid(gelen, i, 1) = "Ü" Then Mid(gelen, i, 1) = "U"
            If Mid(gelen, i, 1) = "ı" Then Mid(gelen, i, 1) = "i"
            If Mid(gelen, i, 1) = "ğ" Then Mid(gelen, i, 1) = "g"
            If Mid(gelen, i, 1) = "ş" Then Mid(gelen, i, 1) = "s"
            If Mid(gelen, i, 1) = "ç" Then Mid(gelen, i, 1) = "c"
            If Mid(gelen, i, 1) = "ö" Then Mid(gelen, i, 1) = "o"
            If Mid(gelen, i, 1) = "ü" Then Mid(gelen, i, 1) = "u"
            If Mid(gelen, i, 1) = "." Or Mid(gelen, i, 1) = "%" Or Mid(gelen, i, 1) = "&" Or Mid(gelen, i, 1) = "*" Or Mid(gelen, i, 1) = "/" Or Mid(gelen, i, 1) = "\" Then Mid(gelen, i, 1) = "_"
            If Mid(gelen, i, 1) = "{" Or Mid(gelen, i, 1) = "[" Or Mid(gelen, i, 1) = "]" Or Mid(gelen, i, 1) = "}" Or Mid(gelen, i, 1) = "^" Or Mid(gelen, i, 1) = "+" Then Mid(gelen, i, 1) = "_"
            If Mid(gelen, i, 1) = " " Then Mid(gelen, i, 1) = "_"
            If Asc(Mid(gelen, i, 1)) < 48 Then Mid(gelen, i, 1) = "_"
            If Asc(Mid(gelen, i, 1)) > 127 Then Mid(gelen, i, 1) = "_"
        Next
        IngilizceyeCevir = gelen
    End Function

    ''' <summary>
    ''' Closes an open SQL Server connection and turns SQL mode off. If closing throws, the mode is
    ''' turned off anyway, so the flag never stays set after this click.
    ''' </summary>
    Friend Sub Button13_Click(sender As Object, e As System.EventArgs) Handles Button13.Click
        Try
            If SQLBaglantisiY.State = System.Data.ConnectionState.Open Then
                SQLBaglantisiY.Close()
                SQLKullan = False
            End If
        Catch ex As Exception
            SQLKullan = False
        End Try
    End Sub

    ''' <summary>
    ''' Closes an open Oracle connection and turns Oracle mode off. An exception while closing still
    ''' clears OracleKullan.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As System.EventArgs) Handles Button8.Click
        Try
            If OracleBaglantisi.State = System.Data.ConnectionState.Open Then
                OracleBaglantisi.Close()
                OracleKullan = False
            End If
        Catch ex As Exception
            OracleKullan = False
        End Try
    End Sub

    ''' <summary>
    ''' Switches to SQL Server mode for the table chosen in ComboBox6. It calls Sek_Oku.OMR_Ac and
    ''' insertkomutlari before loading the rows into Grid1.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As System.EventArgs) Handles Button11.Click
        CheckBox16.Checked = True
        SQLKullan = True
        SQLTabloAdi = ComboBox6.Text
        My.Forms.Sek_Oku.OMR_Ac()
        insertkomutlari
        Dim counter As Integer
        Dim i As Integer
        counter = 0
        Dim sSQL As String
        ' Closing brackets in the name are doubled so that the bracket-quoted identifier stays one
        ' name.
        sSQL = "Select * from [" & ComboBox6.Text.Replace("]", "]]") & "]"
        Dim cmd As New SqlClient.SqlCommand(sSQL, SQLBaglantisiY)
        Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
            With Grid1
                .Redraw = False
                .Cols = dr.FieldCount
                .RowHeight = 66
                counter = .Rows
                If counter > 0 Then
                    ' Rows are removed from the highest index down to 0, so removing one row does
                    ' not shift the indexes still to be removed.
                    For i = counter To 0 Step -1
                        .RemoveRow(i)
                    Next
                End If
                counter = 0
                .Redraw = True
            End With
            While dr.Read
                ' Caps the preview at 100 rows, as counter runs 0 to 99 before the loop exits.
                If counter > 99 Then Exit While
                With Grid1
                    .Redraw = False
                    .Rows = .Rows + 1
                    For i = 0 To .Cols - 1
                        Select Case UCase$(dr.GetDataTypeName(i))
                            ' The dotted form covers upper-casing under a Turkish culture, where
                            ' UCase$ turns "i" into "İ".
                            Case "VARBINARY", "VARBİNARY"
                                Dim SonArray As Byte()
                                ' GetBytes with a Nothing buffer returns the field's length, which
                                ' sizes the array before the second call copies the bytes.
                                ReDim SonArray(0 To dr.GetBytes(i, 0, Nothing, 0, Int32.MaxValue) - 1)
                                dr.GetBytes(i, 0, SonArray, 0, SonArray.Length)
                                Dim resimDegiskeni As Bitmap
                                Dim mstream As New MemoryStream(SonArray)
                                resimDegiskeni = Bitmap.FromStream(mstream)
                                .CellImage(counter, i) = resimDegiskeni
                            Case Else
                                .CellText(counter, i) = dr(i).ToString
                        End Select
                        ' The header of each column is set again on every row from the reader's
                        ' field name.
                        Select Case dr.GetName(i)
                            Case Else
                                .ColText(i) = dr.GetName(i)
                        End Select
                    Next
                    .Redraw = True
                    .EnsureVisible(.Rows - 1, 0)
                End With
                counter += 1
            End While
        End Using
    End Sub

    ''' <summary>
    ''' Reconnects SQL Server to the database chosen here and lists its tables in ComboBox6. Nothing
    ''' is done while Combo5ten is True. The connection string comes from the shared server, user
    ''' and password values plus the selected database.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        If Combo5ten = True Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If
        Dim StrConn As String
        StrConn = "server=" & SQLServerAdi & ";uid=" & SQLUserName & ";pwd=" & SQLPassword & _
        ";database=" & ComboBox5.Text
        Try
            ' Both branches end with a new connection. An open one is closed first, so the
            ' database switch always takes effect.
            If SQLBaglantisiY.State <> System.Data.ConnectionState.Open Then
                SQLBaglantisiY = New SqlClient.SqlConnection(StrConn)
                SQLBaglantisiY.Open()
            Else
                SQLBaglantisiY.Close()
                SQLBaglantisiY = New SqlClient.SqlConnection(StrConn)
                SQLBaglantisiY.Open()
            End If
            '-----------------------------------------------
            ComboBox6.Items.Clear()
            Using cmd As New SqlClient.SqlCommand("SELECT * from INFORMATION_SCHEMA.TABLES", SQLBaglantisiY)
                Using dr As IDataReader = cmd.ExecuteReader
                    While dr.Read()
                        Dim TabloNo As Integer = dr.GetOrdinal("TABLE_NAME")
                        ' Tables whose names start with SPT_ or MSREPL, in any case, are left out
                        ' of the list.
                        If UCase(Mid(dr.Item(TabloNo).ToString, 1, 4)) = "SPT_" Then
                        ElseIf UCase(Mid(dr.Item(TabloNo).ToString, 1, 6)) = "MSREPL" Then
                        Else
                            ComboBox6.Items.Add(dr.Item(TabloNo).ToString)
                        End If

                    End While
                End Using
            End Using
            If ComboBox6.Items.Count > 0 Then ComboBox6.SelectedIndex = 0
        Catch ex As Exception
            ' Any failure, in connecting or in listing, ends here, and ComboBox6 stays as cleared
            ' or partly filled.
            MessageBox.Show("Bağlantı kurulamadı")
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ComboBox8 with the column names of the table chosen in ComboBox7. Only FieldCount and
    ''' GetName are read, so no rows are fetched.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged
        ComboBox8.Items.Clear()
        Using cmd As New SqlClient.SqlCommand("SELECT * from [" & ComboBox7.Text.Replace("]", "]]") & "]", SQLBaglantisiY)
            Using dr As IDataReader = cmd.ExecuteReader
                Dim i As Integer
                For i = 0 To dr.FieldCount - 1
                    ComboBox8.Items.Add(dr.GetName(i))
                Next i
            End Using
        End Using
        If ComboBox8.Items.Count > 0 Then ComboBox8.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Opens Oracle with a TCP connect descriptor built from the host combo and the port, service,
    ''' user and password text boxes. Both Oracle table combos are then filled from user_tables.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As System.EventArgs) Handles Button9.Click
        OracleHost = ComboBox13.Text
        Dim OracleBaglantidizesi As String = "Data Source = (DESCRIPTION = " _
                    + "(ADDRESS = (PROTOCOL = TCP)(HOST = " + OracleHost + ")(PORT = " + TextBox60.Text + "))" _
                    + "(CONNECT_DATA = (SERVICE_NAME = " + TextBox61.Text + ")));" _
                    + "User Id=" + TextBox59.Text + ";Password=" + TextBox58.Text + ";"

        Try
            ComboBox11.Items.Clear()
            ComboBox10.Items.Clear()
            ' Any earlier connection is closed before being replaced.
            If OracleBaglantisi IsNot Nothing Then OracleBaglantisi.Close()
            OracleBaglantisi = New Oracle.DataAccess.Client.OracleConnection(OracleBaglantidizesi)
            OracleBaglantisi.Open()
            Dim dr As Oracle.DataAccess.Client.OracleDataReader
            Dim cmd As Oracle.DataAccess.Client.OracleCommand
            cmd = OracleBaglantisi.CreateCommand
            cmd.CommandText = "SELECT * FROM user_tables"
            dr = cmd.ExecuteReader
            While dr.Read
                ' The first column of each user_tables row is added to both lists. ComboBox11
                ' feeds Button14, and ComboBox10 feeds the column list.
                ComboBox11.Items.Add(dr.GetString(0))
                ComboBox10.Items.Add(dr.GetString(0))
            End While
            dr.Dispose()
            cmd.Dispose()
            ' The column-choice controls are shown only when the connection and the listing
            ' succeed.
            ComboBox10.Visible = True
            ComboBox9.Visible = True
            Label64.Visible = True
            Label63.Visible = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Switches to Oracle mode and resets the barcode totals for slots 1 to 50. After OMR_Ac it
    ''' builds three strings side by side from the form layout: the CREATE TABLE text, the INSERT
    ''' column list and the VALUES placeholder list. It then runs the CREATE.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As System.EventArgs) Handles Button15.Click
        OracleKullan = True
        SQLKullan = False
        Dim omr_satir As Integer
        Dim omr_sutun As Integer
        Dim MyKarakter As String
        Dim omrk As Integer

        Dim kk As String
        Dim kk2 As String
        Dim j As Integer
        Dim s As Integer
        Dim yenitablo As String

        For s = 1 To 50
            ToplamBarkodSayisi(s) = 0
        Next

        My.Forms.Sek_Oku.OMR_Ac()
        ' If OMR_Ac leaves no file name, nothing further happens and the barcode totals stay
        ' reset.
        If omr_dosya = "" Then
            Exit Sub
        End If
        '---------------------------------------------------
        '       Kullanıcı tablo verecek
        '---------------------------------------------------
        If FMTdeDogrulamaVar(1) = True Then
            Label61.Visible = True
            ComboBox7.Visible = True
            ComboBox8.Visible = True
        End If
        ListBox1.Items.Clear()
        Dim tamtarih As String
        tamtarih = Now.ToString("yyyyMMdd")
        yenitablo = ""
        ' An empty answer gives the name "Okuma" followed by today's date as eight digits, year,
        ' month and day. Any other answer is passed through IngilizceyeCevir.
        yenitablo = InputBox("Tablo adını yazınız")
        If yenitablo = "" Then
            OracleTabloAdi = "Okuma" & tamtarih
        Else
            OracleTabloAdi = IngilizceyeCevir(yenitablo)
        End If
        kk = "CREATE TABLE " & OracleTabloAdi & "("
        omrk = 1
        InsertKomutu = "INSERT INTO " & OracleTabloAdi & "("
        kk2 = " VALUES ("
        ' RowCounts holds one more than the number of fields of each form, so the inner loop runs
        ' RowCounts - 1 times. omrk numbers the placeholders :SQLALAN1, :SQLALAN2 and so on across
        ' every form in order.
        For omr_satir = 1 To ToplamFmtSayaci
            For omr_sutun = 1 To RowCounts(omr_satir) - 1
                MyKarakter = ""
                ListBox1.SelectedIndex = -1
                ' Setting ListBox1.Text selects an item with that exact text if one exists.
                ' SelectedIndex staying -1 therefore means the name is still unused.
                ListBox1.Text = IngilizceyeCevir(DAdi(omr_satir, omr_sutun))
                If ListBox1.SelectedIndex = -1 Then
                    MyKarakter = DAdi(omr_satir, omr_sutun)
                    MyKarakter = IngilizceyeCevir(MyKarakter)
                    ListBox1.Items.Add(MyKarakter)
                Else
                    ' A repeated name gets a number: a second "Ad" becomes "Ad1", and a third
                    ' tries "Ad1", finds it taken and becomes "Ad2".
                    j = 1
                    MyKarakter = DAdi(omr_satir, omr_sutun) & j.ToString
                    MyKarakter = IngilizceyeCevir(MyKarakter)
                    Do While ListBox1.SelectedIndex <> -1
                        ListBox1.SelectedIndex = -1
                        ListBox1.Text = MyKarakter
                        If ListBox1.SelectedIndex = -1 Then
                            ListBox1.Items.Add(MyKarakter)
                            Exit Do
                        End If
                        j += 1
                        MyKarakter = IngilizceyeCevir(DAdi(omr_satir, omr_sutun) & j.ToString)
                    Loop
                End If

                Dim KoşulenKOYULSUN As String
                KoşulenKOYULSUN = ""
                ' The separator is left off only after the last field of the last form, so the
                ' column list ends without a comma.
                If omr_satir = ToplamFmtSayaci And omr_sutun = RowCounts(omr_satir) - 1 Then GoTo PP22

                KoşulenKOYULSUN = ", "
PP22:
                ' Each field column is a VARCHAR2 whose length is taken from UZUN for that form
                ' and field.
                kk = kk & MyKarakter & " VARCHAR2(" & UZUN(omr_satir, omr_sutun).ToString & ")" & KoşulenKOYULSUN
                InsertKomutu = InsertKomutu & MyKarakter & KoşulenKOYULSUN
                kk2 = kk2 & ":SQLALAN" & omrk.ToString & KoşulenKOYULSUN
                omrk = omrk + 1
            Next
        Next

        '----------------FOTO YAT
        j = 0
        ' resimsayisi counts the image parts of all forms, so the last one of them is known.
        Dim resimsayisi As Integer = 0
        ' ParcaSayac also holds one more than the number of image parts. For example, counts of 3
        ' and 1 over two forms give 2 + 0 = 2 images, named resim1 and resim2.
        For omr_satir = 1 To ToplamFmtSayaci
            resimsayisi = resimsayisi + ParcaSayac(omr_satir) - 1
        Next
        For omr_satir = 1 To ToplamFmtSayaci
            For omr_sutun = 1 To ParcaSayac(omr_satir) - 1
                ' A comma after the field columns is added once, before the first image part,
                ' whichever form has it.
                If j = 0 Then
                    kk = kk & ", "
                    InsertKomutu = InsertKomutu & ", "
                    kk2 = kk2 & ", "
                End If

                j += 1
                MyKarakter = "resim" & j.ToString
                Dim aa As String

                aa = ""

                ' The last image leaves out the separator, just as the last field does.
                If j = resimsayisi Then GoTo PP23

                aa = ", "
PP23:
                ' Image columns are BLOBs, and their placeholders continue the same omrk numbering
                ' after the field placeholders.
                kk = kk & MyKarakter & "  blob" & aa
                InsertKomutu = InsertKomutu & MyKarakter & aa
                kk2 = kk2 & ":SQLALAN" & omrk.ToString & aa
                omrk = omrk + 1
            Next
        Next


        '------------------------
        kk = kk & ")"
        ' The result has the shape INSERT INTO T(A, B, resim1) VALUES (:SQLALAN1, :SQLALAN2,
        ' :SQLALAN3), with one placeholder per column in the same order.
        InsertKomutu = InsertKomutu & ") " & kk2 & ")"
        Dim createTablecmd As Oracle.DataAccess.Client.OracleCommand
        createTablecmd = New Oracle.DataAccess.Client.OracleCommand
        Try
            createTablecmd.Connection = OracleBaglantisi
            createTablecmd.CommandText = kk
            createTablecmd.CommandType = CommandType.Text
            createTablecmd.ExecuteNonQuery()
        Catch ex As Oracle.DataAccess.Client.OracleException
            Dim cevap As DialogResult
            ' An Oracle error on CREATE, such as an existing table, asks whether to drop the table
            ' and create it again.
            cevap = MessageBox.Show(ex.Message & " Bu tablo silinip tekrar yaratılsın mı?", "MarkReader", MessageBoxButtons.YesNo)
            If cevap = Windows.Forms.DialogResult.Yes Then
                Dim DropCmd As String
                DropCmd = "DROP TABLE " & OracleTabloAdi
                ' A failed DROP is reported, but the CREATE is still tried afterwards.
                Try
                    createTablecmd.Connection = OracleBaglantisi
                    createTablecmd.CommandText = DropCmd
                    createTablecmd.CommandType = CommandType.Text
                    createTablecmd.ExecuteNonQuery()
                Catch ex2 As Oracle.DataAccess.Client.OracleException
                    MessageBox.Show("tablo silinemedi")
                End Try
                Try
                    createTablecmd.CommandText = kk
                    createTablecmd.CommandType = CommandType.Text
                    createTablecmd.ExecuteNonQuery()
                Catch ex2 As Oracle.DataAccess.Client.OracleException
                    MessageBox.Show("tablo yaratılamadı")
                End Try
            End If
        Catch ex As Exception
            ' Any other failure, e.g. no open connection yet, is only shown.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows up to 100 rows of the Oracle table chosen in ComboBox11 in Grid2, and makes that table
    ''' the current OracleTabloAdi.
    ''' </summary>
    Private Sub Button14_Click(sender As Object, e As System.EventArgs) Handles Button14.Click
        OracleTabloAdi = ComboBox11.Text
        '-----------------------------------------------
        Dim counter As Integer
        Dim i As Integer
        counter = 0
        Dim sSQL As String
        ' The name is upper-cased and double-quoted, with embedded quotes doubled. This matches
        ' how Oracle stores names created without quotes, such as those from Button15.
        sSQL = "Select * from """ & OracleTabloAdi.ToUpperInvariant().Replace("""", """""") & """"
        Dim cmd As New Oracle.DataAccess.Client.OracleCommand(sSQL, OracleBaglantisi)
        Using dr As Oracle.DataAccess.Client.OracleDataReader = cmd.ExecuteReader
            With Grid2
                .Redraw = False
                .Cols = dr.FieldCount
                counter = .Rows
                If counter > 0 Then
                    For i = counter To 0 Step -1
                        .RemoveRow(i)
                    Next
                End If
                counter = 0
                .RowHeight = 66
                .Redraw = True
            End With

            While dr.Read
                If counter > 99 Then Exit While
                With Grid2
                    .Redraw = False
                    .Rows = .Rows + 1
                    For i = 0 To .Cols - 1
                        Select Case UCase$(dr.GetDataTypeName(i))
                            ' BLOB columns are read in two GetBytes calls, one for the length and
                            ' one for the bytes, and are shown as images. Other types are shown as
                            ' text.
                            Case "BLOB"
                                Dim SonArray As Byte()
                                ReDim SonArray(0 To dr.GetBytes(i, 0, Nothing, 0, Int32.MaxValue) - 1)
                                dr.GetBytes(i, 0, SonArray, 0, SonArray.Length)
                                Dim resimDegiskeni As Bitmap
                                Dim mstream As New MemoryStream(SonArray)
                                resimDegiskeni = Bitmap.FromStream(mstream)
                                .CellImage(counter, i) = resimDegiskeni
                            Case Else
                                .CellText(counter, i) = dr(i).ToString
                        End Select

                        Select Case dr.GetName(i)
                            Case Else
                                .ColText(i) = dr.GetName(i)
                        End Select
                    Next
                    .Redraw = True
                    .EnsureVisible(.Rows - 1, 0)
                End With
                counter += 1
            End While
        End Using
        '------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Fills ComboBox9 with the column names of the Oracle table chosen in ComboBox10. The table
    ''' name is quoted the same way as in Button14.
    ''' </summary>
    Private Sub ComboBox10_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBox10.SelectedIndexChanged
        ComboBox9.Items.Clear()
        Using cmd As New Oracle.DataAccess.Client.OracleCommand("SELECT * from """ & ComboBox10.Text.ToUpperInvariant().Replace("""", """""") & """", OracleBaglantisi)
            Using dr As Oracle.DataAccess.Client.OracleDataReader = cmd.ExecuteReader
                Dim i As Integer
                For i = 0 To dr.FieldCount - 1
                    ComboBox9.Items.Add(dr.GetName(i))
                Next i
            End Using
        End Using
        If ComboBox9.Items.Count > 0 Then ComboBox9.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Starts a pick for color slot 1. Clearing Secildi turns the live preview in
    ''' Picture1_MouseMove back on until the next click.
    ''' </summary>
    Private Sub Command2_Click(sender As Object, e As EventArgs) Handles Command2.Click
        HangiRenk = 1
        Command2.Enabled = False
        Button16.Visible = False
        Button17.Visible = False
        Label2.Visible = False
        Secildi = False
    End Sub

    ''' <summary>
    ''' While no pick is locked in, the pixel under the cursor is copied to the preview box and to
    ''' four labels. GetPixel is late-bound through CObj, and errors are skipped.
    ''' </summary>
    Private Sub Picture1_MouseMove(sender As Object, e As MouseEventArgs) Handles Picture1.MouseMove
        On Error Resume Next
        If Secildi = False Then
            AnaRenk = CObj(Picture1.Image).GetPixel(e.X, e.Y)
            Picture2.BackColor = AnaRenk
            Picture2.Refresh()
            Label73.BackColor = Picture2.BackColor
            Label74.BackColor = Picture2.BackColor
            Label75.BackColor = Picture2.BackColor
            Label76.BackColor = Picture2.BackColor
        End If
    End Sub

    ''' <summary>
    ''' Locks in the pixel under the cursor as the background of slot HangiRenk. The R, G and B
    ''' values are cut out of the color's text form.
    ''' </summary>
    Private Sub Picture1_MouseUp(sender As Object, e As MouseEventArgs) Handles Picture1.MouseUp
        On Error Resume Next
        Secildi = True
        AnaRenk = CObj(Picture1.Image).GetPixel(e.X, e.Y)
        Dim st As String
        st = AnaRenk.ToString
        Dim baslangic As Integer
        Dim bitis As Integer
        ' For text such as "Color [A=255, R=10, G=20, B=30]", the value starts two characters
        ' after "R=" and runs up to the next comma, giving "10".
        baslangic = InStr(st, "R=")
        bitis = InStr(baslangic, st, ",")
        Command2.Visible = True
        Button16.Visible = True
        Button17.Visible = True
        Command2.Enabled = True
        Button16.Enabled = True
        Button17.Enabled = True
        ArkaKirmizi(HangiRenk) = Mid(st, baslangic + 2, bitis - baslangic - 2)
        baslangic = InStr(st, "G=")
        bitis = InStr(baslangic, st, ",")
        ArkaYesil(HangiRenk) = Mid(st, baslangic + 2, bitis - baslangic - 2)
        baslangic = InStr(st, "B=")
        ' Blue is the last value in the text, so it ends at "]" rather than at a comma.
        bitis = InStr(baslangic, st, "]")
        ArkaMavi(HangiRenk) = Mid(st, baslangic + 2, bitis - baslangic - 2)
        ' The flag is True only while OnRenkSec re-applies the current foreground choice for
        ' this pick.
        _colorPickedFromImage = True
        TextBox64.Text = ArkaKirmizi(HangiRenk)
        TextBox65.Text = ArkaYesil(HangiRenk)
        TextBox66.Text = ArkaMavi(HangiRenk)
        ' Applies the remembered foreground choice again to the slot just picked.
        OnRenkSec(EskiIndex)
        _colorPickedFromImage = False
    End Sub

    ''' <summary>
    ''' Sets the foreground of slot HangiRenk from one of five presets. It stores a packed value and
    ''' the separate red, green and blue parts, then remembers the index and calls RenkAyarla. The
    ''' packed value is red + green*256 + blue*65536: case 3 gives 255*65536 = 16711680. An index
    ''' outside 0 to 4 leaves the colors as they were but is still stored.
    ''' </summary>
    Private Sub OnRenkSec(ByRef Index As Short)
        Select Case Index
            Case 0
                OnRenk(HangiRenk) = 16777215
                OnKirmizi(HangiRenk) = 255
                OnYesil(HangiRenk) = 255
                OnMavi(HangiRenk) = 255
            Case 1
                OnRenk(HangiRenk) = 0
                OnKirmizi(HangiRenk) = 0
                OnYesil(HangiRenk) = 0
                OnMavi(HangiRenk) = 0
            Case 2
                OnRenk(HangiRenk) = 65535
                OnKirmizi(HangiRenk) = 255
                OnYesil(HangiRenk) = 255
                OnMavi(HangiRenk) = 0
            Case 3
                OnRenk(HangiRenk) = 16711680
                OnKirmizi(HangiRenk) = 0
                OnYesil(HangiRenk) = 0
                OnMavi(HangiRenk) = 255
            Case 4
                OnRenk(HangiRenk) = 255
                OnKirmizi(HangiRenk) = 255
                OnYesil(HangiRenk) = 0
                OnMavi(HangiRenk) = 0
        End Select
        EskiIndex = Index
        OnRenkID(HangiRenk) = Index
        RenkAyarla()
    End Sub
    ''' <summary>
    ''' CheckedChanged is raised both when this button becomes checked and when it becomes
    ''' unchecked. The handler does not test Checked, so OnRenkSec runs in both cases.
    ''' </summary>
    Private Sub RadioButton60_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton60.CheckedChanged
        OnRenkSec(0)
    End Sub

    Private Sub RadioButton59_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton59.CheckedChanged
        OnRenkSec(1)
    End Sub
    Private Sub RadioButton58_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton58.CheckedChanged
        OnRenkSec(2)
    End Sub

    Private Sub RadioButton57_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton57.CheckedChanged
        OnRenkSec(3)
    End Sub
    Private Sub RadioButton56_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton56.CheckedChanged
        OnRenkSec(4)
    End Sub
End Class
