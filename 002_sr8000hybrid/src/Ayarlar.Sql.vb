' Keeps ten named form templates and the settings file of each one, lets the user switch language
' and number the split questions, and prepares SQL Server storage for the readings. Each template
' is a row of Optikler and is written to optikler.ini; the zero-based combo index nerdeyim picks
' row nerdeyim+1 and the settings file markreader(nerdeyim+1).ini. Button12_Click opens
' SQLBaglantisiY on the chosen database, and Button10_Click uses it to create a table from the
' loaded forms. Button10_Click and insertkomutlari build InsertKomutu in one column order, so the
' n-th column always takes parameter @SQLALANn.
Partial Class Ayarlar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Zero-based index of the chosen template slot, shared by the slot handlers; slot n is
    ''' Optikler row n+1 and settings file markreader(n+1).ini.
    ''' </summary>
    Dim nerdeyim As Integer
    Dim Secildi As Boolean
    Dim _colorPickedFromImage As Boolean

    Private Sub _Option4_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Option4_1.CheckedChanged
        On Error Resume Next
        ' Switching options fires CheckedChanged on both buttons, one for the button being
        ' unchecked; only the newly checked one goes on, so DilDegis runs once per switch.
        If _Option4_1.Checked = True Then
            Lisan = 1
            DilDegis()
        End If
    End Sub
    Private Sub _Option4_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Option4_0.CheckedChanged
        On Error Resume Next
        If _Option4_0.Checked = True Then
            Lisan = 0
            DilDegis()
        End If
    End Sub
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        On Error Resume Next
        ' Combo indexes start at 0 and Optikler rows at 1, hence the +1; column 2 of a row holds
        ' the template name.
        TextBox12.Text = Optikler(ComboBox2.SelectedIndex + 1, 2)
    End Sub

    ''' <summary>
    ''' Writes all ten rows to optikler.ini, refills both combos as "number - name", saves the
    ''' current settings into this slot's file and selects the slot again.
    ''' </summary>
    Private Sub saklabakim()
        On Error Resume Next
        ' Clearing the combos drops their selection, which is why both are selected again at the
        ' end.
        ComboBox1.Items.Clear()
        ComboBox2.Items.Clear()
        ' OpenMode.Output empties the file first, so every call rewrites all ten rows; file number
        ' 2 is also the one optiklerOku reads with.
        FileOpen(2, "optikler.ini", OpenMode.Output)
        For i = 1 To 10
            Dim satir As String = ""
            For s = 1 To 10
                ' Every value, the last one included, is followed by " - ", so each line ends with
                ' a separator.
                satir = satir & Optikler(i, s) & " - "
            Next s
            PrintLine(2, satir)
            ComboBox1.Items.Add(Optikler(i, 1) & " - " & Optikler(i, 2))
            ComboBox2.Items.Add(Optikler(i, 1) & " - " & Optikler(i, 2))
        Next i
        FileClose(2)
        ' A failed write is left in Err and shown, titled with its file; so is AyarKaydet's below.
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "optikler.ini")
        ' Str gives a positive number with a leading space, so Trim is needed: nerdeyim 2 gives
        ' "markreader3.ini".
        AyarDosyaAdi = "markreader" & Trim(Str(nerdeyim + 1)) & ".ini"
        AyarKaydet(AyarDosyaAdi)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, AyarDosyaAdi)
        ' Setting ComboBox2's index fires its handler, which puts the slot name back into
        ' TextBox12.
        ComboBox2.SelectedIndex = nerdeyim
        ComboBox1.SelectedIndex = nerdeyim
    End Sub

    ''' <summary>
    ''' Reads back the templates saklabakim writes (ten rows of ten values, each followed by " - ")
    ''' and lists the ten slots in ComboBox1 and ComboBox2; a slot with no number gets its row.
    ''' </summary>
    Private Sub optiklerOku()
        On Error Resume Next
        ComboBox1.Items.Clear()
        ComboBox2.Items.Clear()
        ' Dir returns an empty string when the file is missing; the rows then keep whatever values
        ' they already had.
        If Dir("optikler.ini") <> "" Then
            FileOpen(2, "optikler.ini", OpenMode.Input)
            For i = 1 To 10
                ' A file with fewer than ten lines stops early, and the later rows stay unchanged.
                If EOF(2) Then Exit For
                ' Because of the trailing separator a line splits into eleven parts, the last one
                ' empty; only the first ten are used. A value that holds " - " would split into
                ' two fields and shift the rest of its row.
                Dim alan() As String = Split(LineInput(2), " - ")
                For s = 1 To 10
                    Optikler(i, s) = alan(s - 1)
                Next s
            Next i
            FileClose(2)
        End If
        For i = 1 To 10
            ' A slot with no number is given its row number, so its combo entry reads like "3 -
            ' name".
            If Optikler(i, 1) = "" Then Optikler(i, 1) = i
            ComboBox1.Items.Add(Optikler(i, 1) & " - " & Optikler(i, 2))
            ComboBox2.Items.Add(Optikler(i, 1) & " - " & Optikler(i, 2))
        Next i
    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        On Error Resume Next
        Dim yaz As String = ""
        If Lisan = 0 Then yaz = "Lütfen bu form için bir ad yazınız."
        If Lisan = 1 Then yaz = "Please write a name for this form."
        If Trim(TextBox12.Text) = "" Then
            MsgBox(yaz)
            Exit Sub
        End If
        ' The slot comes from ComboBox2 here, while Button2_Click takes it from ComboBox1.
        nerdeyim = ComboBox2.SelectedIndex
        ' Columns 2 to 10 of the row take the name and eight trimmed boxes; Button2_Click reads
        ' columns 3 to 10 back into the same boxes.
        Optikler(nerdeyim + 1, 2) = TextBox12.Text
        Optikler(nerdeyim + 1, 3) = Trim(TextBox3.Text)
        Optikler(nerdeyim + 1, 4) = Trim(TextBox6.Text)
        Optikler(nerdeyim + 1, 5) = Trim(TextBox8.Text)
        Optikler(nerdeyim + 1, 6) = Trim(TextBox10.Text)
        Optikler(nerdeyim + 1, 7) = Trim(TextBox4.Text)
        Optikler(nerdeyim + 1, 8) = Trim(TextBox5.Text)
        Optikler(nerdeyim + 1, 9) = Trim(TextBox7.Text)
        Optikler(nerdeyim + 1, 10) = Trim(TextBox9.Text)
        ' saklabakim writes both optikler.ini and this slot's markreader file.
        saklabakim()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        On Error Resume Next
        nerdeyim = ComboBox1.SelectedIndex
        TextBox3.Text = Optikler(nerdeyim + 1, 3)
        TextBox6.Text = Optikler(nerdeyim + 1, 4)
        TextBox8.Text = Optikler(nerdeyim + 1, 5)
        TextBox10.Text = Optikler(nerdeyim + 1, 6)
        TextBox4.Text = Optikler(nerdeyim + 1, 7)
        TextBox5.Text = Optikler(nerdeyim + 1, 8)
        TextBox7.Text = Optikler(nerdeyim + 1, 9)
        TextBox9.Text = Optikler(nerdeyim + 1, 10)
        ' Selecting the slot in ComboBox2 fires its handler, which fills TextBox12 with the slot
        ' name.
        ComboBox2.SelectedIndex = nerdeyim
        AyarDosyaAdi = "markreader" & Trim(Str(nerdeyim + 1)) & ".ini"
        ' Loads the settings saved for this slot, the same file saklabakim writes for it.
        AyarYukle(AyarDosyaAdi)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' CropFile is cleared before the dialog opens, so it stays empty if the user cancels.
        CropFile = ""
        OpenFileDialog1.Filter = "TXT Dosyaları (*.txt)|*.txt|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.InitialDirectory = fmt_yol
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            CropFile = OpenFileDialog1.FileName
            TextBox15.Text = CropFile
            CropAc(CropFile)
        Else
        End If

    End Sub

    Private Sub Ayarlar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Combo5ten = False
        Secildi = True
        _colorPickedFromImage = False
        HangiRenk = 1
        Dim boşmuydu As Boolean
        boşmuydu = False
        ' Notes whether Sek_Oku's combo was empty before AyarYukle runs; if it was, it is emptied
        ' again after loading.
        If Sek_Oku.ComboBox1.Text = "" Then
            boşmuydu = True
        End If
        ' On opening, the general markreader.ini is loaded rather than a slot file; slot files are
        ' loaded only through Button2_Click.
        AyarYukle("markreader.ini")
        optiklerOku()

        If boşmuydu Then
            Sek_Oku.ComboBox1.Text = ""
        End If

        ' A font size outside 6 to 20 is replaced by 12, e.g. 4 or 30 both become 12.
        If EkranFontBoyu < 6 Or EkranFontBoyu > 20 Then
            EkranFontBoyu = 12
        End If

        ' The font is set on controls one to four levels below the form's direct children; the
        ' direct children and anything deeper are left unchanged.
        For Each ctlContainer As Control In Me.Controls
            For Each ctl As Control In ctlContainer.Controls
                ctl.Font = New Font("Courier New", EkranFontBoyu, FontStyle.Regular, GraphicsUnit.Pixel, CType(162, Byte))
                ctl.AutoSize = True
                For Each ctl2 As Control In ctl.Controls
                    ctl2.Font = New Font("Courier New", EkranFontBoyu, FontStyle.Regular, GraphicsUnit.Pixel, CType(162, Byte))
                    ctl2.AutoSize = True

                    For Each ctl3 As Control In ctl2.Controls
                        ctl3.Font = New Font("Courier New", EkranFontBoyu, FontStyle.Regular, GraphicsUnit.Pixel, CType(162, Byte))
                        ctl3.AutoSize = True
                        For Each ctl4 As Control In ctl3.Controls
                            ctl4.Font = New Font("Courier New", EkranFontBoyu, FontStyle.Regular, GraphicsUnit.Pixel, CType(162, Byte))
                            ctl4.AutoSize = True
                        Next
                    Next

                Next
            Next
        Next
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim secimsayisi As Integer
        ' Val of text that is not a number gives 0, so nothing changes; larger counts are capped
        ' at 30.
        secimsayisi = Val(TextBox48.Text)
        If secimsayisi > 0 Then
            If secimsayisi > 30 Then secimsayisi = 30
            ' Example: 12 gives entries 1 to 12 the values 1 to 12 and sets 13 to 30 to 0.
            For c = 1 To secimsayisi
                ParcalamaSorulari(c) = c
            Next
            If secimsayisi < 30 Then
                For c = secimsayisi + 1 To 30
                    ParcalamaSorulari(c) = 0
                Next
            End If
            hepsinisifirla()
        End If

    End Sub

    ''' <summary>
    ''' Shows the 30 split-question numbers in their boxes: entries 1 to 15 go to TextBox16-25 and
    ''' TextBox28-32, and entries 16 to 30 go to TextBox47 down to TextBox33.
    ''' </summary>
    Private Sub hepsinisifirla()
        TextBox16.Text = ParcalamaSorulari(1)
        TextBox17.Text = ParcalamaSorulari(2)
        TextBox18.Text = ParcalamaSorulari(3)
        TextBox19.Text = ParcalamaSorulari(4)
        TextBox20.Text = ParcalamaSorulari(5)
        TextBox21.Text = ParcalamaSorulari(6)
        TextBox22.Text = ParcalamaSorulari(7)
        TextBox23.Text = ParcalamaSorulari(8)
        TextBox24.Text = ParcalamaSorulari(9)
        TextBox25.Text = ParcalamaSorulari(10)
        TextBox28.Text = ParcalamaSorulari(11)
        TextBox29.Text = ParcalamaSorulari(12)
        TextBox30.Text = ParcalamaSorulari(13)
        TextBox31.Text = ParcalamaSorulari(14)
        TextBox32.Text = ParcalamaSorulari(15)

        TextBox47.Text = ParcalamaSorulari(16)
        TextBox46.Text = ParcalamaSorulari(17)
        TextBox45.Text = ParcalamaSorulari(18)
        TextBox44.Text = ParcalamaSorulari(19)
        TextBox43.Text = ParcalamaSorulari(20)
        TextBox42.Text = ParcalamaSorulari(21)
        TextBox41.Text = ParcalamaSorulari(22)
        TextBox40.Text = ParcalamaSorulari(23)
        TextBox39.Text = ParcalamaSorulari(24)
        TextBox38.Text = ParcalamaSorulari(25)
        TextBox37.Text = ParcalamaSorulari(26)
        TextBox36.Text = ParcalamaSorulari(27)
        TextBox35.Text = ParcalamaSorulari(28)
        TextBox34.Text = ParcalamaSorulari(29)
        TextBox33.Text = ParcalamaSorulari(30)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        SunuculariKontrolEt()
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click


        ' Creating the table switches storage to SQL Server and turns Oracle off.
        CheckBox16.Checked = True 'sql veritabanı kullanır yap
        SQLKullan = True
        OracleKullan = False
        ' The barcode counters 1 to 50 are reset before the forms are opened.
        For b = 1 To 50
            ToplamBarkodSayisi(b) = 0
        Next
        Sek_Oku.OMR_Ac()

        ' OMR_Ac leaves omr_dosya empty when no form set was opened, and nothing is built then.
        If omr_dosya = "" Then Exit Sub
        If FMTdeDogrulamaVar(1) = True Then
            Label61.Visible = True
            ComboBox7.Visible = True
            ComboBox8.Visible = True
        End If

        ' ListBox1 records the column names already used, so a repeated field name can be given a
        ' number.
        ListBox1.Items.Clear()

        Dim tarihyazisi As String = Now.ToString("yyyyMMdd")
        Dim girilen As String = ""
        girilen = InputBox("Tablo adını yazınız")
        ' An empty entry names the table "Okuma" followed by today's date as yyyyMMdd digits.
        If girilen = "" Then
            SQLTabloAdi = "Okuma" & tarihyazisi
        Else
            SQLTabloAdi = IngilizceyeCevir(girilen)
        End If

        ' CREATE TABLE, the INSERT column list and the VALUES list grow side by side, so the n-th
        ' column lines up with @SQLALANn.
        Dim SQLKomut As String = "CREATE TABLE " & SqlAdiKoru(SQLTabloAdi) & "("
        Dim hangideger As Integer
        hangideger = 1
        InsertKomutu = "INSERT INTO " & SqlAdiKoru(SQLTabloAdi) & "("
        Dim degerler As String = " VALUES ("
        Dim verikelimesi As String
        For F = 1 To ToplamFmtSayaci
            ' The loop stops one short of RowCounts(F), so a form's last row gets no column.
            Dim SonSutun As Integer = RowCounts(F) - 1
            For d = 1 To SonSutun
                verikelimesi = ""
                ' Setting ListBox1.Text selects a matching item if there is one; SelectedIndex
                ' stays -1 when the name is still unused.
                ListBox1.SelectedIndex = -1
                ListBox1.Text = IngilizceyeCevir(DAdi(F, d))
                Dim tekrar As Integer
                If ListBox1.SelectedIndex = -1 Then
                    verikelimesi = DAdi(F, d)
                    verikelimesi = IngilizceyeCevir(verikelimesi)
                    ListBox1.Items.Add(verikelimesi)
                Else
                    ' A repeated name gets a number before it is translated: the second "Ad"
                    ' becomes "Ad1", the third "Ad2", and so on.
                    tekrar = 1
                    verikelimesi = DAdi(F, d) & tekrar.ToString
                    verikelimesi = IngilizceyeCevir(verikelimesi)
                    Do While 1
                        ListBox1.SelectedIndex = -1
                        ListBox1.Text = verikelimesi
                        If ListBox1.SelectedIndex = -1 Then
                            ListBox1.Items.Add(verikelimesi)
                            Exit Do
                        Else
                            tekrar = tekrar + 1
                            verikelimesi = IngilizceyeCevir(DAdi(F, d) & tekrar.ToString)
                        End If
                    Loop
                End If

                Dim bunekadar As String = ""
                ' Only the last data column of the last form gets no trailing comma; the picture
                ' columns add their own leading comma.
                If F = ToplamFmtSayaci And d = RowCounts(F) - 1 Then GoTo devam9
                bunekadar = ", "
devam9:
                ' Each data column is CHAR sized by UZUN(F, d).
                SQLKomut = SQLKomut & SqlAdiKoru(verikelimesi) & " CHAR(" & UZUN(F, d).ToString & ")" & bunekadar
                InsertKomutu = InsertKomutu & SqlAdiKoru(verikelimesi) & bunekadar
                degerler = degerler & "@SQLALAN" & hangideger.ToString & bunekadar
                hangideger = hangideger + 1
            Next
        Next F

        Dim resimno As Integer = 0
        ' resimsayisi counts the pictures of all forms, so the last one of them is known.
        Dim resimsayisi As Integer = 0
        For F = 1 To ToplamFmtSayaci
            ' Each form has ParcaSayac(F)-1 pictures: forms with counts 3 and 2 give resim1 to
            ' resim3, and only resim3 gets no comma after it.
            resimsayisi = resimsayisi + ParcaSayac(F) - 1
        Next F
        For F = 1 To ToplamFmtSayaci
            For d = 1 To ParcaSayac(F) - 1
                ' The comma that joins the data columns to the picture columns is added once,
                ' before the first picture, whichever form has it.
                If resimno = 0 Then
                    SQLKomut = SQLKomut & ", "
                    InsertKomutu = InsertKomutu & ", "
                    degerler = degerler & ", "
                End If
                resimno = resimno + 1
                verikelimesi = "resim" & resimno.ToString
                Dim bunekadar As String = ""
                If resimno = resimsayisi Then GoTo devam
                bunekadar = ", "
devam:
                SQLKomut = SQLKomut & verikelimesi & "  varbinary(max)" & bunekadar
                InsertKomutu = InsertKomutu & verikelimesi & bunekadar
                degerler = degerler & "@SQLALAN" & hangideger.ToString & bunekadar
                hangideger = hangideger + 1
            Next d

        Next F

        ' The optional reading-time and whole-image columns come last, each with a leading comma,
        ' and take the next parameter numbers.
        If RadioButton44.Checked = True Then
            InsertKomutu = InsertKomutu & ", OkumaZamani"
            SQLKomut = SQLKomut & ", OkumaZamani DATETIME"
            degerler = degerler & ", @SQLALAN" & hangideger.ToString
            hangideger = hangideger + 1
        End If
        If CheckBox17.Checked = True Then
            InsertKomutu = InsertKomutu & ", TumResim"
            SQLKomut = SQLKomut & ", TumResim varbinary(max)"
            ' hangideger is not raised here because no column follows TumResim.
            degerler = degerler & ", @SQLALAN" & hangideger.ToString
        End If
        SQLKomut = SQLKomut & ")"
        ' Result e.g. "INSERT INTO [T]([Ad], resim1)  VALUES (@SQLALAN1, @SQLALAN2)".
        InsertKomutu = InsertKomutu & ") " & degerler & ")"
        Dim cmd As System.Data.SqlClient.SqlCommand = Nothing
        ' SQLBaglantisiY is the database connection that Button12_Click opens.
        cmd = New System.Data.SqlClient.SqlCommand(SQLKomut, SQLBaglantisiY)
        Try
            cmd.ExecuteNonQuery()
        Catch wr As SqlClient.SqlException
            Dim sonuc As Windows.Forms.DialogResult
            sonuc = MessageBox.Show(wr.Message & " Bu tablo silinip tekrar yaratılsın mı?", "MarkReader", MessageBoxButtons.YesNo)
            If sonuc = DialogResult.Yes Then
                Dim SqlSilKomut As String = "DROP TABLE " & SqlAdiKoru(SQLTabloAdi)
                Try
                    cmd = New System.Data.SqlClient.SqlCommand(SqlSilKomut, SQLBaglantisiY)
                    cmd.ExecuteNonQuery()
                Catch er As SqlClient.SqlException
                    MessageBox.Show("tablo silinemedi")
                End Try
                Try
                    cmd = New System.Data.SqlClient.SqlCommand(SQLKomut, SQLBaglantisiY)
                    cmd.ExecuteNonQuery()
                Catch er As SqlClient.SqlException
                    MessageBox.Show("tablo yaratılamadı")
                End Try
            End If
        Catch ex As Exception
            ' Any other failure, e.g. no open connection yet, is only shown.
            MessageBox.Show("Bağlantı kurulamadı " & ex.Message)
        End Try
    End Sub
    Public Sub insertkomutlari()
        Dim hangideger As Integer
        Dim degerler As String
        Dim verikelimesi As String
        hangideger = 1
        ListBox1.Items.Clear()
        InsertKomutu = "INSERT INTO " & SqlAdiKoru(SQLTabloAdi) & "("
        degerler = " VALUES ("
        For F = 1 To ToplamFmtSayaci
            Dim SonSutun As Integer = RowCounts(F) - 1
            For d = 1 To SonSutun
                verikelimesi = ""
                ListBox1.SelectedIndex = -1
                ListBox1.Text = IngilizceyeCevir(DAdi(F, d))
                Dim tekrar As Integer
                If ListBox1.SelectedIndex = -1 Then
                    verikelimesi = DAdi(F, d)
                    verikelimesi = IngilizceyeCevir(verikelimesi)
                    ListBox1.Items.Add(verikelimesi)
                Else
                    tekrar = 1
                    verikelimesi = DAdi(F, d) & tekrar.ToString
                    verikelimesi = IngilizceyeCevir(verikelimesi)
                    Do While 1
                        ListBox1.SelectedIndex = -1
                        ListBox1.Text = verikelimesi
                        If ListBox1.SelectedIndex = -1 Then
                            ListBox1.Items.Add(verikelimesi)
                            Exit Do
                        Else
                            tekrar = tekrar + 1
                            verikelimesi = IngilizceyeCevir(DAdi(F, d) & tekrar.ToString)
                        End If
                    Loop
                End If

                Dim bunekadar As String = ""
                ' Same comma rule as in Button10_Click: the last data column of the last form gets
                ' no trailing comma.
                If F = ToplamFmtSayaci And d = RowCounts(F) - 1 Then GoTo devam9
                bunekadar = ", "
devam9:
                InsertKomutu = InsertKomutu & SqlAdiKoru(verikelimesi) & bunekadar
                degerler = degerler & "@SQLALAN" & hangideger.ToString & bunekadar
                hangideger = hangideger + 1
            Next
        Next F
        Dim resimno As Integer = 0
        Dim resimsayisi As Integer = 0
        For F = 1 To ToplamFmtSayaci
            resimsayisi = resimsayisi + ParcaSayac(F) - 1
        Next F
        For F = 1 To ToplamFmtSayaci
            For d = 1 To ParcaSayac(F) - 1
                ' The comma that joins the data columns to the picture columns is added only
                ' before the first picture.
                If resimno = 0 Then
                    InsertKomutu = InsertKomutu & ", "
                    degerler = degerler & ", "
                End If

                resimno = resimno + 1
                verikelimesi = "resim" & resimno.ToString
                Dim bunekadar As String = ""
                If resimno = resimsayisi Then GoTo devam
                bunekadar = ", "
devam:
                InsertKomutu = InsertKomutu & verikelimesi & bunekadar
                degerler = degerler & "@SQLALAN" & hangideger.ToString & bunekadar
                hangideger = hangideger + 1
            Next d

        Next F

        If RadioButton44.Checked = True Then
            InsertKomutu = InsertKomutu & ", OkumaZamani"
            degerler = degerler & ", @SQLALAN" & hangideger.ToString
            hangideger = hangideger + 1
        End If
        If CheckBox17.Checked = True Then
            InsertKomutu = InsertKomutu & ", TumResim"
            degerler = degerler & ", @SQLALAN" & hangideger.ToString
        End If
        InsertKomutu = InsertKomutu & ") " & degerler & ")"
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim kacinci As Integer = 0
        Dim yazi As String = ComboBox4.Text
        ' Server entries can carry "- Sürüm:"; "SRV - Sürüm: 15.0" gives server "SRV" (Mid stops
        ' before the space in front of the dash) and version "15", since Val reads 15.0 and
        ' Str/Trim turn it into "15".
        kacinci = InStr(yazi, "- Sürüm:")
        If kacinci > 0 Then
            yazi = Mid(yazi, 1, kacinci - 2)
            SQLSurumu = Mid(ComboBox4.Text, kacinci + 9)
            SQLSurumu = Trim(Str(Val(SQLSurumu)))

        End If


        SQLUserName = TextBox56.Text
        SQLPassword = TextBox57.Text
        SQLServerAdi = yazi
        ' The first connection names no database; it is only used to list the databases.
        Dim connectionstring As String = "server=" & SQLServerAdi & ";uid=" & SQLUserName & ";pwd=" & SQLPassword & ";"
        Cursor.Current = Cursors.WaitCursor
        ' Combo5ten is set back to False only after the table list is filled; an exception leaves
        ' it True.
        Combo5ten = True
        ComboBox5.Items.Clear()
        Try
            ' The previous connection is closed before it is replaced.
            SQLBaglantisiY.Close()
            SQLBaglantisiY = New SqlClient.SqlConnection(connectionstring)
            SQLBaglantisiY.Open()

            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT name from sys.databases", SQLBaglantisiY)
                Using dr As IDataReader = command.ExecuteReader()
                    While dr.Read()
                        ComboBox5.Items.Add(dr(0).ToString)
                    End While
                End Using
            End Using

            ' The first database is selected; if there is none, the method ends with the
            ' server-level connection still open.
            If ComboBox5.Items.Count > 0 Then ComboBox5.SelectedIndex = 0
            If ComboBox5.Text = "" Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            ' A second connection to the selected database replaces the first one, and
            ' Button10_Click creates its table on it.
            connectionstring = "server=" & SQLServerAdi & ";uid=" & SQLUserName & ";pwd=" & SQLPassword & ";database=" & ComboBox5.Text

            If SQLBaglantisiY.State <> ConnectionState.Open Then
                SQLBaglantisiY = New SqlClient.SqlConnection(connectionstring)
                SQLBaglantisiY.Open()
            Else
                SQLBaglantisiY.Close()
                SQLBaglantisiY = New SqlClient.SqlConnection(connectionstring)
                SQLBaglantisiY.Open()
            End If
            ComboBox6.Items.Clear()
            ComboBox7.Items.Clear()
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT * from INFORMATION_SCHEMA.TABLES", SQLBaglantisiY)
                Using dr As IDataReader = command.ExecuteReader()
                    While dr.Read()
                        Dim aa As Integer = dr.GetOrdinal("TABLE_NAME")
                        ' Tables whose names start with spt_ or MSrepl, in any letter case because
                        ' of UCase, are left out of both lists.
                        If UCase(Mid(dr(aa).ToString, 1, 4)) = "SPT_" Then GoTo tabloegec
                        If UCase(Mid(dr(aa).ToString, 1, 6)) = "MSREPL" Then GoTo tabloegec
                        ComboBox6.Items.Add(dr(aa).ToString)
                        ComboBox7.Items.Add(dr(aa).ToString)
tabloegec:
                    End While
                End Using
            End Using
            If ComboBox6.Items.Count > 0 Then ComboBox6.SelectedIndex = 0
            Combo5ten = False
        Catch ex As Exception
            MessageBox.Show("Bağlantı kurulamadı " & ex.Message)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Wraps a name in brackets and doubles any ']', e.g. "a]b" becomes "[a]]b]"; the fixed names
    ''' resimN, OkumaZamani and TumResim are added without it.
    ''' </summary>
    Private Function SqlAdiKoru(ByVal ad As String) As String
        Return "[" & Replace(ad, "]", "]]") & "]"
    End Function
End Class
