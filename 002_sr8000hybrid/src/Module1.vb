' Copies the state of the check boxes, radio buttons, text boxes and combo boxes on the Ayarlar
' and Sek_Oku forms into module-level variables, then writes those variables, one value per line,
' to a text file in AnaFolderAdi. Some inputs are range-checked and replaced by a default, and a
' few of the corrected values are written back into their boxes. The file carries no keys, so a
' value's line position is its only label; anything that reads the file must use the same order,
' and inserting or moving a PrintLine shifts every later value. TurkceyeCevir is a separate
' per-character text mapping. Option Strict Off allows the implicit conversions used below, such
' as assigning a number to a TextBox's Text.
Option Strict Off
Option Explicit On

Partial Module Module1
''' <summary>
''' Collects every control value first and only then writes the file, so the module variables are
''' updated even when the file cannot be written. Module variables that no control sets here, such
''' as Lisan, OkumaAdedi, fmt_yol, ver_yol, fmt_adi and the colour arrays, are written with whatever
''' they already hold.
''' </summary>
Public Sub AyarKaydet(ByVal dosyaadiayar As String)
        ' Any runtime error from here on is skipped and the next line runs. If CSng or CInt fails
        ' on a blank or non-numeric box, that variable keeps its previous value. If the file
        ' cannot be opened, every PrintLine below fails: nothing is written, and the error is left
        ' in Err for the caller to show.
        On Error Resume Next

        ' In these radio-button groups each variable is set only by a checked button. When no
        ' button of a group is checked, the variable keeps its previous value. When several are
        ' checked, the last test in the group wins.
        If Ayarlar._Option2_2.Checked = True Then
            CiftCikisTepsisiVar = True
        End If
        If Ayarlar._Option2_3.Checked = True Then
            CiftCikisTepsisiVar = False
        End If
        If Ayarlar._Option2_5.Checked = True Then
            CYMakine = False
        End If
        If Ayarlar._Option2_4.Checked = True Then
            CYMakine = True
        End If
        If Ayarlar._Option2_7.Checked = True Then
            CYKagit = False
        End If
        If Ayarlar._Option2_6.Checked = True Then
            CYKagit = True
        End If

        Uzanti = Ayarlar.Text1.Text

        ' The sense is inverted: a checked box stores 0 and a clear box stores 1.
        If Ayarlar.Check2.Checked = True Then
            Dursun = 0
        Else
            Dursun = 1
        End If

        If Ayarlar.Check3.Checked = True Then
            BarkodVar = True
        Else
            BarkodVar = False
        End If

        ' Read from the Sek_Oku form, not from Ayarlar, as are ResimDosya, ResimPen, ResimPen2,
        ' DosyaIlave and BarkodKontrol below.
        If Sek_Oku.CheckBox3.Checked = True Then
            HerBiriAyriKlasor = True
        Else
            HerBiriAyriKlasor = False
        End If

        If Ayarlar.CheckBox5.Checked = True Then
            DinamikAnaliz = True
        Else
            DinamikAnaliz = False
        End If

        If Ayarlar.CheckBox6.Checked = True Then
            CiftYuzAyniDosyada = True
        Else
            CiftYuzAyniDosyada = False
        End If

        If Ayarlar.Check4.Checked = True Then
            PrinterKullanilsin = True
        Else
            PrinterKullanilsin = False
        End If

        If Ayarlar._Check5_0.Checked = True Then
            PSiraNo = True
        Else
            PSiraNo = False
        End If
        If Ayarlar._Check5_1.Checked = True Then
            POkundu = True
        Else
            POkundu = False
        End If
        If Ayarlar._Check5_2.Checked = True Then
            PTarihSaat = True
        Else
            PTarihSaat = False
        End If
        If Ayarlar._Check5_3.Checked = True Then
            POkunmadi = True
        Else
            POkunmadi = False
        End If
        If Ayarlar._Check5_4.Checked = True Then
            PDosyaAdi = True
        Else
            PDosyaAdi = False
        End If
        ' Val takes the leading numeric part and never raises: "12abc" gives 12, and blank or
        ' non-numeric text gives 0.
        Pozisyonu = Val(Ayarlar.Text5.Text)
        Metni = Ayarlar.Text12.Text
        tcpipportu = Ayarlar.TextBox27.Text

        If Ayarlar.Check9.Checked = True Then
            AyracKullanilsin = True
        Else
            AyracKullanilsin = False
        End If
        Ayrac = Ayarlar.Text10.Text

        ' The stored codes do not follow the button numbers: RadioButton2 gives 0 and RadioButton1
        ' gives 1.
        If Ayarlar.RadioButton2.Checked = True Then
            ResimTipi = 0
        End If
        If Ayarlar.RadioButton1.Checked = True Then
            ResimTipi = 1
        End If
        If Ayarlar.RadioButton3.Checked = True Then
            ResimTipi = 2
        End If
        If Ayarlar.RadioButton4.Checked = True Then
            ResimTipi = 3
        End If
        If Ayarlar.RadioButton5.Checked = True Then
            ResimTipi = 4
        End If


        If Ayarlar.RadioButton10.Checked = True Then
            ResimRenk = 2
        End If
        If Ayarlar.RadioButton8.Checked = True Then
            ResimRenk = 1
        End If
        If Ayarlar.RadioButton6.Checked = True Then
            ResimRenk = 0
        End If

        ' The stored value is the number itself (300, 200, 150, 100 or 75), not an index. GecisCoz
        ' below works the same way and adds 600.
        If Ayarlar.RadioButton13.Checked = True Then
            ResimCoz = 300
        End If
        If Ayarlar.RadioButton12.Checked = True Then
            ResimCoz = 200
        End If
        If Ayarlar.RadioButton11.Checked = True Then
            ResimCoz = 150
        End If
        If Ayarlar.RadioButton9.Checked = True Then
            ResimCoz = 100
        End If
        If Ayarlar.RadioButton7.Checked = True Then
            ResimCoz = 75
        End If


        If Ayarlar.RadioButton55.Checked = True Then
            GecisCoz = 600
        End If
        If Ayarlar.RadioButton39.Checked = True Then
            GecisCoz = 300
        End If
        If Ayarlar.RadioButton38.Checked = True Then
            GecisCoz = 200
        End If
        If Ayarlar.RadioButton37.Checked = True Then
            GecisCoz = 150
        End If
        If Ayarlar.RadioButton36.Checked = True Then
            GecisCoz = 100
        End If


        If Ayarlar.RadioButton18.Checked = True Then
            ResimDon = 0
        End If
        If Ayarlar.RadioButton17.Checked = True Then
            ResimDon = 1
        End If
        If Ayarlar.RadioButton16.Checked = True Then
            ResimDon = 2
        End If
        If Ayarlar.RadioButton15.Checked = True Then
            ResimDon = 3
        End If

        If Ayarlar.RadioButton22.Checked = True Then
            ResimTara = 0
        End If
        If Ayarlar.RadioButton20.Checked = True Then
            ResimTara = 1
        End If
        If Ayarlar.RadioButton14.Checked = True Then
            ResimTara = 2
        End If

        ' Accepted only from 1 to 99, and anything else becomes 11. For example, "150" gives 11,
        ' and a blank box gives Val 0, which also gives 11. The box is not updated.
        BarkodUzunlugu = Val(Ayarlar.TextBox1.Text)
        If BarkodUzunlugu < 1 Or BarkodUzunlugu > 99 Then
            BarkodUzunlugu = 11
        End If

        ' Only an upper bound applies, and it is the already-checked BarkodUzunlugu. For example,
        ' with BarkodUzunlugu 11 and "15" in the box, this stores 11 and puts 11 back into
        ' TextBox26.
        IlkBarkodUzunlugu = Val(Ayarlar.TextBox26.Text)
        If IlkBarkodUzunlugu > BarkodUzunlugu Then IlkBarkodUzunlugu = BarkodUzunlugu
        Ayarlar.TextBox26.Text = IlkBarkodUzunlugu


        If Ayarlar.CheckBox7.Checked = True Then
            NBarkod39 = True
        Else
            NBarkod39 = False
        End If
        If Ayarlar.CheckBox8.Checked = True Then
            NBarkod128 = True
        Else
            NBarkod128 = False
        End If
        If Ayarlar.CheckBox9.Checked = True Then
            NBarkodEAN = True
        Else
            NBarkodEAN = False
        End If
        If Ayarlar.CheckBox10.Checked = True Then
            NBarkodQR = True
        Else
            NBarkodQR = False
        End If
        NBarkodHepsi = False

        ' RadioButton28 stores 2 and RadioButton27 stores 1, so the codes again differ from the
        ' button order.
        If Sek_Oku.RadioButton29.Checked = True Then
            ResimDosya = 0
        End If
        If Sek_Oku.RadioButton28.Checked = True Then
            ResimDosya = 2
        End If
        If Sek_Oku.RadioButton27.Checked = True Then
            ResimDosya = 1
        End If

        If Ayarlar.RadioButton25.Checked = True Then
            OkumaTarama = 0
        End If
        If Ayarlar.RadioButton31.Checked = True Then
            OkumaTarama = 1
        End If
        If Ayarlar.RadioButton32.Checked = True Then
            OkumaTarama = 2
        End If
        If Ayarlar.RadioButton42.Checked = True Then
            OkumaTarama = 3
        End If

        If Ayarlar.RadioButton24.Checked = True Then
            BarkodRengi = 0
        End If
        If Ayarlar.RadioButton23.Checked = True Then
            BarkodRengi = 1
        End If
        If Ayarlar.RadioButton21.Checked = True Then
            BarkodRengi = 2
        End If
        If Ayarlar.RadioButton19.Checked = True Then
            BarkodRengi = 3
        End If


        ' The two checks use different fallbacks. Any value outside 1..500 gives 1 for ResimPen
        ' but 0 for ResimPen2. A blank Sek_Oku.TextBox14 therefore gives ResimPen2 = 0.
        ResimPen = Val(Sek_Oku.TextBox3.Text)
        If ResimPen < 1 Or ResimPen > 500 Then
            ResimPen = 1
        End If

        ResimPen2 = Val(Sek_Oku.TextBox14.Text)
        If ResimPen2 < 1 Or ResimPen2 > 500 Then
            ResimPen2 = 0
        End If

        ' These eight edge values have no range check, and text that does not parse gives 0.
        ResimSol = Val(Ayarlar.TextBox3.Text)
        ResimUst = Val(Ayarlar.TextBox6.Text)
        ResimSag = Val(Ayarlar.TextBox8.Text)
        ResimAlt = Val(Ayarlar.TextBox10.Text)
        Resim2Sol = Val(Ayarlar.TextBox4.Text)
        Resim2Ust = Val(Ayarlar.TextBox5.Text)
        Resim2Sag = Val(Ayarlar.TextBox7.Text)
        Resim2Alt = Val(Ayarlar.TextBox9.Text)

        If Ayarlar.RadioButton30.Checked = True Then
            ResimGoster = 1
        End If
        If Ayarlar.RadioButton26.Checked = True Then
            ResimGoster = 0
        End If


        ' Unlike the groups above, this value is reset to 0 first, so it ends as 0 when neither
        ' button is checked. OkumaZamaniEklensin below follows the same pattern.
        DosyaYoluEklensin = 0
        If Ayarlar.RadioButton34.Checked = True Then
            DosyaYoluEklensin = 0
        End If
        If Ayarlar.RadioButton33.Checked = True Then
            DosyaYoluEklensin = 1
        End If

        OkumaZamaniEklensin = 0
        If Ayarlar.RadioButton44.Checked = True Then
            OkumaZamaniEklensin = 0
        End If
        If Ayarlar.RadioButton43.Checked = True Then
            OkumaZamaniEklensin = 1
        End If

        DosyaIlave = Sek_Oku.TextBox11.Text

        ' Accepted from 0 to 100. Anything else, including a negative number, becomes 99, and that
        ' 99 is written back into TextBox13.
        SikistirmaOrani = Val(Ayarlar.TextBox13.Text)
        If SikistirmaOrani < 0 Or SikistirmaOrani > 100 Then
            SikistirmaOrani = 99
            Ayarlar.TextBox13.Text = SikistirmaOrani
        End If

        If Ayarlar.CheckBox1.Checked = True Then
            ElYazisiKullanilsin = True
        Else
            ElYazisiKullanilsin = False
        End If
        If Ayarlar.CheckBox2.Checked = True Then
            ElYazisiDursun = True
        Else
            ElYazisiDursun = False
        End If

        If Ayarlar.CheckBox4.Checked = True Then
            CropUse = True
        Else
            CropUse = False
        End If
        CropFile = Ayarlar.TextBox15.Text
        ' Empty or whitespace-only text becomes a single space, so the CropFile line in the file
        ' is never empty. The SQL and Oracle names below test for an exact "" instead, so a box
        ' holding only spaces is kept as it is.
        If Trim(CropFile) = "" Then CropFile = " "

        ParcalamaSorulari(1) = Val(Ayarlar.TextBox16.Text)
        ParcalamaSorulari(2) = Val(Ayarlar.TextBox17.Text)
        ParcalamaSorulari(3) = Val(Ayarlar.TextBox18.Text)
        ParcalamaSorulari(4) = Val(Ayarlar.TextBox19.Text)
        ParcalamaSorulari(5) = Val(Ayarlar.TextBox20.Text)
        ParcalamaSorulari(6) = Val(Ayarlar.TextBox21.Text)
        ParcalamaSorulari(7) = Val(Ayarlar.TextBox22.Text)
        ParcalamaSorulari(8) = Val(Ayarlar.TextBox23.Text)
        ParcalamaSorulari(9) = Val(Ayarlar.TextBox24.Text)
        ParcalamaSorulari(10) = Val(Ayarlar.TextBox25.Text)
        ParcalamaSorulari(11) = Val(Ayarlar.TextBox28.Text)
        ParcalamaSorulari(12) = Val(Ayarlar.TextBox29.Text)
        ParcalamaSorulari(13) = Val(Ayarlar.TextBox30.Text)
        ParcalamaSorulari(14) = Val(Ayarlar.TextBox31.Text)
        ParcalamaSorulari(15) = Val(Ayarlar.TextBox32.Text)
        ParcalamaSorulari(16) = Val(Ayarlar.TextBox47.Text)
        ParcalamaSorulari(17) = Val(Ayarlar.TextBox46.Text)
        ParcalamaSorulari(18) = Val(Ayarlar.TextBox45.Text)
        ParcalamaSorulari(19) = Val(Ayarlar.TextBox44.Text)
        ParcalamaSorulari(20) = Val(Ayarlar.TextBox43.Text)
        ParcalamaSorulari(21) = Val(Ayarlar.TextBox42.Text)
        ParcalamaSorulari(22) = Val(Ayarlar.TextBox41.Text)
        ParcalamaSorulari(23) = Val(Ayarlar.TextBox40.Text)
        ParcalamaSorulari(24) = Val(Ayarlar.TextBox39.Text)
        ParcalamaSorulari(25) = Val(Ayarlar.TextBox38.Text)
        ParcalamaSorulari(26) = Val(Ayarlar.TextBox37.Text)
        ParcalamaSorulari(27) = Val(Ayarlar.TextBox36.Text)
        ParcalamaSorulari(28) = Val(Ayarlar.TextBox35.Text)
        ParcalamaSorulari(29) = Val(Ayarlar.TextBox34.Text)
        ParcalamaSorulari(30) = Val(Ayarlar.TextBox33.Text)


        If Ayarlar.RadioButton47.Checked = True Then
            Kalite300 = 0
        End If
        If Ayarlar.RadioButton46.Checked = True Then
            Kalite300 = 1
        End If
        If Ayarlar.RadioButton45.Checked = True Then
            Kalite300 = 2
        End If

        If Ayarlar.RadioButton51.Checked = True Then
            ColorDropOut = 0
        End If
        If Ayarlar.RadioButton50.Checked = True Then
            ColorDropOut = 1
        End If
        If Ayarlar.RadioButton49.Checked = True Then
            ColorDropOut = 2
        End If
        If Ayarlar.RadioButton48.Checked = True Then
            ColorDropOut = 3
        End If

        FormRengi = Ayarlar.ComboBox3.Text

        ' Accepted from 6 to 20, and anything else becomes 12. For example, "25" gives 12 and "8"
        ' stays 8. If CSng fails, the range check then tests the value the variable already held.
        EkranFontBoyu = CSng(Ayarlar.TextBox55.Text)
        If EkranFontBoyu < 6 Or EkranFontBoyu > 20 Then
            EkranFontBoyu = 12
        End If

        If Ayarlar.RadioButton52.Checked = True Then
            CokluYontem = 0
        End If
        If Ayarlar.RadioButton53.Checked = True Then
            CokluYontem = 1
        End If
        If Ayarlar.RadioButton54.Checked = True Then
            CokluYontem = 2
        End If
        If Ayarlar.RadioButton61.Checked = True Then
            CokluYontem = 3
        End If
        If Ayarlar.RadioButton62.Checked = True Then
            CokluYontem = 4
        End If

        If Ayarlar.CheckBox11.Checked = True Then
            AyriKayit = True
        Else
            AyriKayit = False
        End If

        If Ayarlar.CheckBox12.Checked = True Then
            BaslarkenKontrol = True
        Else
            BaslarkenKontrol = False
        End If

        ' Neither value has a range check. CInt rounds half to even, so "2.5" gives 2 and "3.5"
        ' gives 4.
        CokBarkodBas = CInt(Ayarlar.TextBox54.Text)
        CokBarkodBit = CInt(Ayarlar.TextBox53.Text)

        If Ayarlar.CheckBox15.Checked = True Then
            SkewKullanilsin = True
        Else
            SkewKullanilsin = False
        End If

        ' The SQL and Oracle user and host fields are never written as empty lines; an empty box
        ' is stored as a single space.
        If Ayarlar.TextBox56.Text = "" Then
            SQLUserName = " "
        Else
            SQLUserName = Ayarlar.TextBox56.Text
        End If

        If Ayarlar.ComboBox4.Text = "" Then
            SQLServerAdi = " "
        Else
            SQLServerAdi = Ayarlar.ComboBox4.Text
        End If

        If Ayarlar.TextBox59.Text = "" Then
            OracleUserName = " "
        Else
            OracleUserName = Ayarlar.TextBox59.Text
        End If

        If Ayarlar.ComboBox13.Text = "" Then
            OracleHost = " "
        Else
            OracleHost = Ayarlar.ComboBox13.Text
        End If


        If Ayarlar.CheckBox13.Checked = True Then
            AnalizYazilsin = True
        Else
            AnalizYazilsin = False
        End If

        ' The default of 6 applies only to an exactly empty box. Any other text goes through
        ' Val_Turk.
        If Ayarlar.TextBox62.Text = "" Then
            DinamikOrtalama = 6
        Else
            DinamikOrtalama = Val_Turk(Ayarlar.TextBox62.Text)
        End If

        ' Int rounds down rather than toward zero: "7.9" gives 7 and "-1.5" gives -2. An empty box
        ' gives 6.
        If Ayarlar.TextBox63.Text = "" Then
            DinamikAlt = 6
        Else
            DinamikAlt = Int(Val(Ayarlar.TextBox63.Text))
        End If

        If Ayarlar.CheckBox14.Checked = True Then
            MarkReaderHassasiyeti = True
        Else
            MarkReaderHassasiyeti = False
        End If

        If Ayarlar.CheckBox17.Checked = True Then
            TumResim = True
        Else
            TumResim = False
        End If

        If Sek_Oku.CheckBox19.Checked = True Then
            BarkodKontrol = True
        Else
            BarkodKontrol = False
        End If

        sqlvt = Ayarlar.ComboBox5.Text
        SQLTabloAdi = Ayarlar.ComboBox6.Text

        sqldtadi = Ayarlar.ComboBox7.Text
        sqldtalanadi = Ayarlar.ComboBox8.Text

        oravt = Ayarlar.TextBox61.Text
        OracleTabloAdi = Ayarlar.ComboBox11.Text
        oradtadi = Ayarlar.ComboBox10.Text
        oradtalanadi = Ayarlar.ComboBox9.Text

        ' This is a two-way choice: 0 only when RadioButton63 is checked, and 1 otherwise.
        If Ayarlar.RadioButton63.Checked = True Then
            SormaZamani = 0
        Else
            SormaZamani = 1
        End If


        ' CInt gives no fallback or range check. If the text does not convert, the variable keeps
        ' its previous value.
        ArizaPenNo = CInt(Ayarlar.TextBox69.Text)

        Slogan = Ayarlar.TextBox70.Text

        If Ayarlar.CheckBox3.Checked = True Then
            ElleBesleme = True
        Else
            ElleBesleme = False
        End If

        ZamanAsimi = TimeSpan.FromDays(Val(Ayarlar.TextBox2.Text) / 60 / 60 / 24)
        ZamanAsimiStr = Ayarlar.TextBox2.Text

        If Ayarlar.CheckBox21.Checked = True Then
            CozunurlukKontrol = 1
        Else
            CozunurlukKontrol = 0
        End If

        ' Clears any error left by the collection steps, so Err after this point, and for the caller
        ' after the return, reflects only the file writing.
        Err.Clear()

        FileOpen(39, AnaFolderAdi & "\" & dosyaadiayar, OpenMode.Output)

        ' PrintLine writes each value as text followed by a line break: Booleans as True or False
        ' and numbers as their text form.
        PrintLine(39, CiftCikisTepsisiVar)
        PrintLine(39, CYMakine)
        PrintLine(39, CYKagit)
        PrintLine(39, Uzanti)
        PrintLine(39, Dursun)
        PrintLine(39, BarkodVar)
        PrintLine(39, PrinterKullanilsin)
        PrintLine(39, Pozisyonu)
        PrintLine(39, PSiraNo)
        PrintLine(39, POkundu)
        PrintLine(39, PTarihSaat)
        PrintLine(39, POkunmadi)
        PrintLine(39, PDosyaAdi)
        PrintLine(39, Metni)
        PrintLine(39, AyracKullanilsin)
        PrintLine(39, Ayrac)
        ' These four values are not collected by this method. They are written as the module
        ' currently holds them.
        PrintLine(39, Lisan)
        PrintLine(39, OkumaAdedi)
        PrintLine(39, fmt_yol)
        PrintLine(39, ver_yol)
        PrintLine(39, ResimTipi)
        PrintLine(39, ResimRenk)
        PrintLine(39, ResimCoz)
        PrintLine(39, ResimDon)
        PrintLine(39, ResimTara)
        PrintLine(39, BarkodUzunlugu)
        PrintLine(39, NBarkod39)
        PrintLine(39, NBarkod128)
        PrintLine(39, NBarkodEAN)
        PrintLine(39, NBarkodHepsi)
        PrintLine(39, ResimDosya)
        PrintLine(39, ResimPen)
        PrintLine(39, ResimSol)
        PrintLine(39, ResimUst)
        PrintLine(39, ResimSag)
        PrintLine(39, ResimAlt)
        PrintLine(39, Resim2Sol)
        PrintLine(39, Resim2Ust)
        PrintLine(39, Resim2Sag)
        PrintLine(39, Resim2Alt)
        PrintLine(39, ResimGoster)
        PrintLine(39, OkumaTarama)
        PrintLine(39, DosyaYoluEklensin)
        PrintLine(39, DosyaIlave)
        PrintLine(39, SikistirmaOrani)
        PrintLine(39, GecisCoz)
        PrintLine(39, ResimPen2)
        PrintLine(39, CropUse)
        PrintLine(39, CropFile)
        PrintLine(39, ParcalamaSorulari(1))
        PrintLine(39, ParcalamaSorulari(2))
        PrintLine(39, ParcalamaSorulari(3))
        PrintLine(39, ParcalamaSorulari(4))
        PrintLine(39, ParcalamaSorulari(5))
        PrintLine(39, ParcalamaSorulari(6))
        PrintLine(39, ParcalamaSorulari(7))
        PrintLine(39, ParcalamaSorulari(8))
        PrintLine(39, ParcalamaSorulari(9))
        PrintLine(39, ParcalamaSorulari(10))
        PrintLine(39, IlkBarkodUzunlugu)
        PrintLine(39, HerBiriAyriKlasor)
        PrintLine(39, DinamikAnaliz)
        ' The port text is written through ToString.
        PrintLine(39, tcpipportu.ToString)
        PrintLine(39, ParcalamaSorulari(11))
        PrintLine(39, ParcalamaSorulari(12))
        PrintLine(39, ParcalamaSorulari(13))
        PrintLine(39, ParcalamaSorulari(14))
        PrintLine(39, ParcalamaSorulari(15))
        PrintLine(39, CiftYuzAyniDosyada)
        PrintLine(39, BarkodRengi)
        PrintLine(39, OkumaZamaniEklensin)
        PrintLine(39, NBarkodQR)
        PrintLine(39, ParcalamaSorulari(16))
        PrintLine(39, ParcalamaSorulari(17))
        PrintLine(39, ParcalamaSorulari(18))
        PrintLine(39, ParcalamaSorulari(19))
        PrintLine(39, ParcalamaSorulari(20))
        PrintLine(39, ParcalamaSorulari(21))
        PrintLine(39, ParcalamaSorulari(22))
        PrintLine(39, ParcalamaSorulari(23))
        PrintLine(39, ParcalamaSorulari(24))
        PrintLine(39, ParcalamaSorulari(25))
        PrintLine(39, ParcalamaSorulari(26))
        PrintLine(39, ParcalamaSorulari(27))
        PrintLine(39, ParcalamaSorulari(28))
        PrintLine(39, ParcalamaSorulari(29))
        PrintLine(39, ParcalamaSorulari(30))
        ' These four constant "1" lines fill fixed positions between slot 30 and Kalite300, so the
        ' values after them stay on the same line numbers.
        PrintLine(39, "1")
        PrintLine(39, "1")
        PrintLine(39, "1")
        PrintLine(39, "1")
        PrintLine(39, Kalite300)
        PrintLine(39, ColorDropOut)
        PrintLine(39, FormRengi)
        PrintLine(39, EkranFontBoyu)
        PrintLine(39, CokluYontem)
        PrintLine(39, AyriKayit)
        PrintLine(39, CokBarkodBas)
        PrintLine(39, CokBarkodBit)
        PrintLine(39, SkewKullanilsin)
        PrintLine(39, BaslarkenKontrol)
        PrintLine(39, SQLUserName)
        PrintLine(39, SQLServerAdi)
        PrintLine(39, OracleUserName)
        PrintLine(39, OracleHost)
        PrintLine(39, AnalizYazilsin)
        PrintLine(39, DinamikOrtalama)
        PrintLine(39, DinamikAlt)
        ' Three colour sets with indices 1 to 3 follow, each written as red, green, blue, then
        ' OnRenkID. None of them is collected by this method.
        PrintLine(39, ArkaKirmizi(1))
        PrintLine(39, ArkaYesil(1))
        PrintLine(39, ArkaMavi(1))
        PrintLine(39, OnRenkID(1))
        PrintLine(39, ArkaKirmizi(2))
        PrintLine(39, ArkaYesil(2))
        PrintLine(39, ArkaMavi(2))
        PrintLine(39, OnRenkID(2))
        PrintLine(39, ArkaKirmizi(3))
        PrintLine(39, ArkaYesil(3))
        PrintLine(39, ArkaMavi(3))
        PrintLine(39, OnRenkID(3))
        PrintLine(39, MarkReaderHassasiyeti)
        ' fmt_adi is not set here and is written as the module currently holds it.
        PrintLine(39, fmt_adi)
        PrintLine(39, TumResim)
        PrintLine(39, sqlvt)
        PrintLine(39, SQLTabloAdi)
        PrintLine(39, sqldtadi)
        PrintLine(39, sqldtalanadi)
        PrintLine(39, oravt)
        PrintLine(39, OracleTabloAdi)
        PrintLine(39, oradtadi)
        PrintLine(39, oradtalanadi)
        PrintLine(39, BarkodKontrol)
        PrintLine(39, SormaZamani)
        PrintLine(39, ArizaPenNo)
        PrintLine(39, Slogan)
        PrintLine(39, ElleBesleme)
        ' The timeout is written as the raw text from TextBox2, not as the converted value.
        PrintLine(39, ZamanAsimiStr)
        PrintLine(39, CozunurlukKontrol)
        ' Closing the file flushes the written lines and frees file number 39 for the next
        ' FileOpen.
        FileClose(39)

    End Sub

    ''' <summary>
    ''' Turns the letters that Turkish text shows when read in the Western code page back into
    ''' Turkish letters. Length and every other character stay as they are.
    ''' </summary>
    Public Function TurkceyeCevir(ByVal gelen As String) As String
        Dim i As Integer
        For i = 1 To Len(gelen)
            ' The Mid statement replaces one character with one character inside the ByVal copy,
            ' so positions stay aligned as the loop advances and the caller's string is not
            ' touched. Any character without a Case is left as it is, and an empty string skips
            ' the loop and returns "".
            Select Case Mid(gelen, i, 1)
                Case "Ð" : Mid(gelen, i, 1) = "Ğ"
                Case "ð" : Mid(gelen, i, 1) = "ğ"
                Case "Ý" : Mid(gelen, i, 1) = "İ"
                Case "ý" : Mid(gelen, i, 1) = "ı"
                Case "Þ" : Mid(gelen, i, 1) = "Ş"
                Case "þ" : Mid(gelen, i, 1) = "ş"
            End Select
        Next
        ' Returns the modified copy through the function name.
        TurkceyeCevir = gelen
    End Function

End Module
