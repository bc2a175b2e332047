Partial Module Module1
    ''' <summary>
    ''' Loads settings from a plain text file with one value per line, read strictly in order. Each
    ''' LineInput takes the next line, so the order of reads here must match the order the file was
    ''' written. Adding, removing or moving a read shifts every later setting. Read errors do not
    ''' stop the load; each block checks Err right after its read and falls back to its own default.
    ''' </summary>
    Public Sub AyarYukle(ByVal dosyaayaradi As String)
        ' Under On Error Resume Next, a failing statement is skipped and its target keeps its old
        ' value. Err.Number stays set until Err.Clear. So each check sees any error not yet
        ' cleared, not only the one from the read just before it.
        On Error Resume Next
        ' Dir returns "" when the file does not exist. Every setting and control then keeps its
        ' current value.
        If Dir(AnaFolderAdi + "\" + dosyaayaradi) = "" Then
            ' Leaving here happens before any file is opened, so nothing needs closing. DilDegis,
            ' RenkAyarla and CropAc are not called either, and every variable and form control
            ' keeps what it held before the call.
            Exit Sub
        Else
            ' Cleared so that the Err checks below see only errors raised by the reads.
            Err.Clear()
            ' The file is opened as number 29 and is read only through that number until FileClose
            ' below.
            FileOpen(29, AnaFolderAdi + "\" + dosyaayaradi, OpenMode.Input)
            ' deger carries the text of each line in turn and is reused for every setting. A
            ' failing assignment is skipped, so a failed read leaves deger with the previous
            ' line's text, or with Nothing at the start. Nothing compares equal to an empty
            ' string. If the open fails or the file is empty, the first three reads leave Nothing,
            ' which is not "False", so each of those three settings takes its True branch.
            Dim deger As String
            ' The first three values have no Err check. Any text other than exactly "False" counts
            ' as True, including an empty line.
            deger = Trim(LineInput(29))
            ' The comparison is case-sensitive, so "false" or "FALSE" select the True branch. The
            ' same holds for every "False" test below.
            If deger = "False" Then
                ' Each branch sets both the flag and one of a pair of option buttons. The variable
                ' and the form therefore agree once loading ends, and the same holds for every
                ' later flag block.
                CiftCikisTepsisiVar = False
                Ayarlar._Option2_3.Checked = True
            Else
                CiftCikisTepsisiVar = True
                Ayarlar._Option2_2.Checked = True
            End If

            ' Like the first value, this read has no Err check. A failure here is not cleared and
            ' stays pending until the extension check further down.
            deger = Trim(LineInput(29))
            If deger = "False" Then
                CYMakine = False
                Ayarlar._Option2_5.Checked = True
            Else
                Ayarlar._Option2_4.Checked = True
                CYMakine = True
            End If
            ' This is the last unchecked flag. Any error from the open or from these first three
            ' reads is still in Err when the extension block runs.
            deger = Trim(LineInput(29))
            If deger = "False" Then
                CYKagit = False
                Ayarlar._Option2_7.Checked = True
            Else
                CYKagit = True
                Ayarlar._Option2_6.Checked = True
            End If

            ' The raw line is measured before trimming. Leading spaces therefore count toward the
            ' three characters kept, and trailing spaces are removed only after the cut.
            deger = LineInput(29)
            ' This is the first Err check since the open. It also reacts to an error left by the
            ' open or by the three unchecked reads above, and in that case it stores "txt" even if
            ' this read itself worked.
            If Err.Number <> 0 Then
                Err.Clear()
                Uzanti = "txt"
            Else
                ' Only the first three characters are kept, and they are cut before trimming.
                ' "xlsx" gives "xls"; " csv" gives " cs", then "cs".
                If (Len(deger) > 3) Then
                    deger = Mid(deger, 1, 3)
                End If
                Uzanti = Trim(deger)
            End If
            ' Text1 shows the stored value, not the raw line. A failed read shows "txt", and a
            ' longer value shows only its cut form, so "xlsx" appears as "xls".
            Ayarlar.Text1.Text = Uzanti

            deger = LineInput(29)
            ' Dursun is zeroed before the read, so it stays 0 on error. Val of non-numeric text is
            ' also 0.
            Dursun = 0
            If Err.Number <> 0 Then
                Err.Clear()
                Dursun = 0
            Else
                ' Val reads a leading number and stops at the first character it cannot use. "15s"
                ' gives 15 and clears Check2, while "abc" gives 0 and ticks it, just like a
                ' missing line.
                Dursun = Val(deger)
            End If
            ' Zero ticks Check2, and any other number clears it.
            If Dursun = 0 Then
                Ayarlar.Check2.Checked = True
            Else
                Ayarlar.Check2.Checked = False
            End If

            ' Unlike the first three flags, this read is checked. A missing line turns BarkodVar
            ' and Check3 off rather than on.
            deger = Trim(LineInput(29))
            If Err.Number <> 0 Then
                Err.Clear()
                BarkodVar = False
                Ayarlar.Check3.Checked = False
            Else
                If deger = "False" Then
                    BarkodVar = False
                    Ayarlar.Check3.Checked = False
                Else
                    BarkodVar = True
                    Ayarlar.Check3.Checked = True
                End If
            End If

            ' On error, Printeri is zeroed and the printer is off, Check4 too.
            deger = Trim(LineInput(29))
            If Err.Number <> 0 Then
                Err.Clear()
                ' Printeri is changed only when the read fails. A successful read leaves Printeri
                ' at whatever value it already had, whether the line says "False" or anything
                ' else.
                Printeri = 0
                PrinterKullanilsin = False
                Ayarlar.Check4.Checked = False
            Else
                If deger = "False" Then
                    PrinterKullanilsin = False
                    Ayarlar.Check4.Checked = False
                Else
                    PrinterKullanilsin = True
                    Ayarlar.Check4.Checked = True
                End If
            End If

            ' This read has no Err check. If it fails, deger keeps the previous flag text, Val of
            ' that text is 0, and the box is cleared. The error also stays set, so the next check
            ' treats its own line as failed and turns PSiraNo off even if that line was read.
            deger = LineInput(29)
            ' Non-numeric or empty text gives 0, and 0 is shown as an empty box rather than "0".
            Pozisyonu = Val(Trim(deger))
            If Pozisyonu <> 0 Then
                ' The number is converted back to text for display. A line of "007" therefore
                ' reads back as "7", and " 12abc" as "12".
                Ayarlar.Text5.Text = Pozisyonu
            Else
                Ayarlar.Text5.Text = ""
            End If

            deger = Trim(LineInput(29))
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "False"
            End If
            ' deger was already trimmed when it was read; trimming again does not change it.
            deger = Trim(deger)
            If deger = "False" Then
                PSiraNo = False
                Ayarlar._Check5_0.Checked = False
            Else
                PSiraNo = True
                Ayarlar._Check5_0.Checked = True
            End If

            ' From here on, most flag blocks replace a failed read with the text "False", so a
            ' file that ends early turns these options off. Each block clears Err when it sees an
            ' error, so that failure does not spill into the next block.
            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "False"
            End If
            deger = Trim(deger)
            If deger = "False" Then
                POkundu = False
                Ayarlar._Check5_1.Checked = False
            Else
                POkundu = True
                Ayarlar._Check5_1.Checked = True
            End If

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "False"
            End If
            deger = Trim(deger)
            If deger = "False" Then
                PTarihSaat = False
                Ayarlar._Check5_2.Checked = False
            Else
                PTarihSaat = True
                Ayarlar._Check5_2.Checked = True
            End If

            ' PSiraNo, POkundu, PTarihSaat, POkunmadi and PDosyaAdi follow one pattern. In file
            ' order they tick the consecutive check boxes _Check5_0 to _Check5_4.
            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "False"
            End If
            deger = Trim(deger)
            If deger = "False" Then
                POkunmadi = False
                Ayarlar._Check5_3.Checked = False
            Else
                POkunmadi = True
                Ayarlar._Check5_3.Checked = True
            End If

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "False"
            End If
            deger = Trim(deger)
            If deger = "False" Then
                PDosyaAdi = False
                Ayarlar._Check5_4.Checked = False
            Else
                PDosyaAdi = True
                Ayarlar._Check5_4.Checked = True
            End If

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ' Metni keeps its inner spaces but loses spaces at the ends. A missing or blank line
            ' gives an empty value and an empty Text12.
            Metni = deger
            Ayarlar.Text12.Text = Metni

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "False"
            End If
            deger = Trim(deger)
            If deger = "False" Then
                AyracKullanilsin = False
                Ayarlar.Check9.Checked = False
            Else
                AyracKullanilsin = True
                Ayarlar.Check9.Checked = True
            End If

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ' Because the separator is trimmed, a separator made only of spaces, such as a single
            ' space, is stored as an empty string. AyracKullanilsin is set independently from the
            ' line before.
            Ayrac = deger
            Ayarlar.Text10.Text = Ayrac

            ' No Err check on this read. If it fails, deger still holds the separator text from
            ' the line above, and Val of that text picks the language.
            deger = Trim(LineInput(29))
            deger = Trim(deger)
            ' Val turns a blank or non-numeric line into 0. A blank line therefore selects the
            ' same option as "0", and "2" selects the same option as "1".
            Lisan = Val(deger)
            ' Zero selects the first language option; any non-zero value selects the second.
            If Lisan = 0 Then
                Ayarlar._Option4_0.Checked = True
            Else
                Ayarlar._Option4_1.Checked = True
            End If
            ' Called only after the language option has been set from the file.
            Ayarlar.DilDegis()

            ' The text box gets the untrimmed line, while Val skips blanks. " 25" shows with its
            ' leading space and stores OkumaAdedi = 25. A missing line shows "0".
            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            Sek_Oku.TextBox2.Text = deger
            OkumaAdedi = Val(deger)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            ' fmt_yol and ver_yol are stored untrimmed, so spaces at either end stay part of the
            ' value. A missing line stores an empty string for either one.
            fmt_yol = deger

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            ver_yol = deger

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            ' Each Select Case below ticks a radio button only for the listed texts. An unlisted
            ' value leaves the buttons as they were but is still stored through Val. "7", for
            ' example, sets ResimTipi to 7 and changes no button.
            Select Case deger
                Case "0"
                    Ayarlar.RadioButton2.Checked = True
                Case "1"
                    Ayarlar.RadioButton1.Checked = True
                Case "2"
                    Ayarlar.RadioButton3.Checked = True
                Case "3"
                    Ayarlar.RadioButton4.Checked = True
                Case "4"
                    Ayarlar.RadioButton5.Checked = True
            End Select
            ' Val is applied to the trimmed text, but the button match is on exact text. "2" ticks
            ' RadioButton3 and stores 2. "2.0" ticks nothing yet still stores ResimTipi = 2.
            ResimTipi = Val(deger)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            Select Case deger
                Case "0"
                    Ayarlar.RadioButton6.Checked = True
                Case "1"
                    Ayarlar.RadioButton8.Checked = True
                Case "2"
                    Ayarlar.RadioButton10.Checked = True
            End Select
            ' ResimRenk uses only codes 0 to 2. A missing line falls back to "0", which ticks
            ' RadioButton6.
            ResimRenk = Val(deger)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            ' The resolution is matched as exact text. The fallback "0" matches no button and
            ' stores ResimCoz = 0.
            Select Case deger
                Case "300"
                    Ayarlar.RadioButton13.Checked = True
                Case "200"
                    Ayarlar.RadioButton12.Checked = True
                Case "150"
                    Ayarlar.RadioButton11.Checked = True
                Case "100"
                    Ayarlar.RadioButton9.Checked = True
                Case "75"
                    Ayarlar.RadioButton7.Checked = True
            End Select
            ' As with the other lists, "300.0" stores ResimCoz = 300 but ticks no resolution
            ' button, because "300.0" is not the text "300".
            ResimCoz = Val(deger)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            Select Case deger
                Case "0"
                    Ayarlar.RadioButton18.Checked = True
                Case "1"
                    Ayarlar.RadioButton17.Checked = True
                Case "2"
                    Ayarlar.RadioButton16.Checked = True
                Case "3"
                    Ayarlar.RadioButton15.Checked = True
            End Select
            ' ResimDon accepts codes 0 to 3. The buttons run in reverse, so "0" ticks
            ' RadioButton18 and "3" ticks RadioButton15.
            ResimDon = Val(deger)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            Select Case deger
                Case "0"
                    Ayarlar.RadioButton22.Checked = True
                Case "1"
                    Ayarlar.RadioButton20.Checked = True
                Case "2"
                    Ayarlar.RadioButton14.Checked = True
            End Select
            ' ResimTara uses codes 0 to 2. Code "1" ticks RadioButton20 and "2" ticks
            ' RadioButton14, not buttons in numeric order.
            ResimTara = Val(deger)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            ' This value is only shown in TextBox1; no variable is set from it here.
            Ayarlar.TextBox1.Text = deger

            ' This and the next two blocks set NBarkod39, NBarkod128 and NBarkodEAN with
            ' CheckBox7, CheckBox8 and CheckBox9. A missing line turns each one off.
            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "False"
            End If
            deger = Trim(deger)
            If deger = "False" Then
                NBarkod39 = False
                Ayarlar.CheckBox7.Checked = False
            Else
                NBarkod39 = True
                Ayarlar.CheckBox7.Checked = True
            End If

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "False"
            End If
            deger = Trim(deger)
            If deger = "False" Then
                NBarkod128 = False
                Ayarlar.CheckBox8.Checked = False
            Else
                NBarkod128 = True
                Ayarlar.CheckBox8.Checked = True
            End If

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "False"
            End If
            deger = Trim(deger)
            If deger = "False" Then
                NBarkodEAN = False
                Ayarlar.CheckBox9.Checked = False
            Else
                NBarkodEAN = True
                Ayarlar.CheckBox9.Checked = True
            End If

            ' This line is read and trimmed only to move past it. NBarkodHepsi is set to False
            ' whatever the line holds, and no control reflects it here.
            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "False"
            End If
            deger = Trim(deger)
            NBarkodHepsi = False
            ' Any error from this read is cleared before the AyarlarIceriden test, so skipping the
            ' branch does not leave Err set for the next block.
            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            ' When AyarlarIceriden is True, the line has still been consumed, but the Sek_Oku
            ' option and ResimDosya keep their current values.
            If AyarlarIceriden = True Then
            Else
                Select Case deger
                    Case "0"
                        Sek_Oku.RadioButton29.Checked = True
                    Case "2"
                        Sek_Oku.RadioButton28.Checked = True
                    Case "1"
                        Sek_Oku.RadioButton27.Checked = True
                End Select
                ' ResimDosya takes Val of the text even for values with no button. "5" stores 5
                ' and leaves the three Sek_Oku buttons as they were.
                ResimDosya = Val(deger)
            End If

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            ' This TextBox3 belongs to Sek_Oku and is a different control from Ayarlar.TextBox3,
            ' which is filled two lines later.
            Sek_Oku.TextBox3.Text = deger
            ResimPen = Val(deger)

            ' The next eight blocks each show the trimmed text in an Ayarlar text box and store
            ' its Val: ResimSol, ResimUst, ResimSag and ResimAlt, then the matching Resim2 values.
            ' A missing line gives "0". A non-numeric line keeps its text in the box while storing
            ' 0.
            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            Ayarlar.TextBox3.Text = deger
            ResimSol = Val(deger)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            Ayarlar.TextBox6.Text = deger
            ResimUst = Val(deger)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            Ayarlar.TextBox8.Text = deger
            ResimSag = Val(deger)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            Ayarlar.TextBox10.Text = deger
            ResimAlt = Val(deger)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            Ayarlar.TextBox4.Text = deger
            Resim2Sol = Val(deger)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            Ayarlar.TextBox5.Text = deger
            Resim2Ust = Val(deger)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            Ayarlar.TextBox7.Text = deger
            Resim2Sag = Val(deger)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            Ayarlar.TextBox9.Text = deger
            Resim2Alt = Val(deger)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            ' The test is on exact text, but the stored value uses Val. "00" ticks RadioButton30
            ' yet stores ResimGoster = 0, while "0" ticks RadioButton26 and also stores 0.
            If deger = "0" Then
                Ayarlar.RadioButton26.Checked = True
            Else
                Ayarlar.RadioButton30.Checked = True
            End If
            ResimGoster = Val(deger)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            Select Case deger
                Case "0"
                    Ayarlar.RadioButton25.Checked = True
                Case "1"
                    Ayarlar.RadioButton31.Checked = True
                Case "2"
                    Ayarlar.RadioButton32.Checked = True
                Case "3"
                    Ayarlar.RadioButton42.Checked = True
            End Select
            ' OkumaTarama accepts codes 0 to 3. Code "3" ticks RadioButton42, which sits apart
            ' from the other three buttons in the numbering.
            OkumaTarama = Val(deger)

            ' Missing line falls back to 1, which ticks RadioButton33.
            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "1"
            End If
            deger = Trim(deger)
            Select Case deger
                Case "0"
                    Ayarlar.RadioButton34.Checked = True
                Case "1"
                    Ayarlar.RadioButton33.Checked = True
            End Select
            ' A value outside 0 and 1 is still stored. "2" gives DosyaYoluEklensin = 2 and leaves
            ' both buttons unchanged.
            DosyaYoluEklensin = Val(deger)

            deger = LineInput(29)
            ' No trimming. A file that ends before this line gives an empty text.
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            DosyaIlave = deger
            ' The untrimmed text goes to the Sek_Oku form, not to Ayarlar. Spaces around the value
            ' are kept both there and in DosyaIlave.
            Sek_Oku.TextBox11.Text = deger

            ' The fallback compression value is 99 when the line is missing.
            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "99"
            End If
            deger = Trim(deger)
            ' The number and the display are built separately. "abc" shows as abc in TextBox13
            ' while SikistirmaOrani is 0. A missing line shows and stores 99.
            SikistirmaOrani = Val(deger)
            Ayarlar.TextBox13.Text = deger

            ' Same exact-text match. The fallback "0" ticks nothing and stores GecisCoz = 0.
            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            Select Case deger
                Case "600"
                    Ayarlar.RadioButton55.Checked = True
                Case "300"
                    Ayarlar.RadioButton39.Checked = True
                Case "200"
                    Ayarlar.RadioButton38.Checked = True
                Case "150"
                    Ayarlar.RadioButton37.Checked = True
                Case "100"
                    Ayarlar.RadioButton36.Checked = True
            End Select
            ' GecisCoz has its own list that adds "600" and drops "75", unlike the ResimCoz list
            ' above.
            GecisCoz = Val(deger)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            Sek_Oku.TextBox14.Text = deger
            ' ResimPen2 is paired with a Sek_Oku text box, like ResimPen a few values earlier.
            ResimPen2 = Val(deger)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "False"
            End If
            deger = Trim(deger)
            If deger = "False" Then
                ' CropUse and CheckBox4 follow the usual flag rule. The path read next is loaded
                ' whatever this flag says.
                CropUse = False
                Ayarlar.CheckBox4.Checked = False
            Else
                CropUse = True
                Ayarlar.CheckBox4.Checked = True
            End If

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ' The trimmed path is kept for CropAc, which runs after the file is closed. A path
            ' with leading or trailing spaces loses them here.
            CropFile = Trim(deger)
            Ayarlar.TextBox15.Text = CropFile
            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ' The fallback here is an empty line, which Val turns into 0. The text box then shows
            ' 0, not blank. The same applies to ParcalamaSorulari 1 to 30.
            ParcalamaSorulari(1) = Val(deger)
            Ayarlar.TextBox16.Text = ParcalamaSorulari(1)

            ' Slots 1 to 10 go to TextBox16 to TextBox25 in ascending order. Slots 11 to 15 come
            ' later in the file, after the port, and use TextBox28 to TextBox32.
            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(2) = Val(deger)
            Ayarlar.TextBox17.Text = ParcalamaSorulari(2)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(3) = Val(deger)
            Ayarlar.TextBox18.Text = ParcalamaSorulari(3)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(4) = Val(deger)
            Ayarlar.TextBox19.Text = ParcalamaSorulari(4)
            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(5) = Val(deger)
            Ayarlar.TextBox20.Text = ParcalamaSorulari(5)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(6) = Val(deger)
            Ayarlar.TextBox21.Text = ParcalamaSorulari(6)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(7) = Val(deger)
            Ayarlar.TextBox22.Text = ParcalamaSorulari(7)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(8) = Val(deger)
            Ayarlar.TextBox23.Text = ParcalamaSorulari(8)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(9) = Val(deger)
            Ayarlar.TextBox24.Text = ParcalamaSorulari(9)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(10) = Val(deger)
            Ayarlar.TextBox25.Text = ParcalamaSorulari(10)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            ' This value is only shown in TextBox26; no variable is set from it here.
            Ayarlar.TextBox26.Text = deger

            ' Trim wraps the read, so a failed read leaves deger with the previous line's text.
            ' The Err check then forces HerBiriAyriKlasor and CheckBox3 off whatever that text is.
            deger = Trim(LineInput(29))
            If Err.Number <> 0 Then
                Err.Clear()
                HerBiriAyriKlasor = False
                Sek_Oku.CheckBox3.Checked = False
            Else
                If deger = "False" Then
                    HerBiriAyriKlasor = False
                    Sek_Oku.CheckBox3.Checked = False
                Else
                    HerBiriAyriKlasor = True
                    Sek_Oku.CheckBox3.Checked = True
                End If
            End If

            ' DinamikAnaliz uses the same checked pattern. A missing line turns it off, and only
            ' exactly "False" turns it off when the line exists.
            deger = Trim(LineInput(29))
            If Err.Number <> 0 Then
                Err.Clear()
                DinamikAnaliz = False
                Ayarlar.CheckBox5.Checked = False
            Else
                If deger = "False" Then
                    DinamikAnaliz = False
                    Ayarlar.CheckBox5.Checked = False
                Else
                    DinamikAnaliz = True
                    Ayarlar.CheckBox5.Checked = True
                End If
            End If

            ' The port falls back to 31049 when the line is missing or holds "0".
            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "31049"
            End If
            deger = Trim(deger)
            If deger = "0" Then
                deger = "31049"
            End If
            ' CInt needs numeric text. If the conversion fails, the statement is skipped and
            ' tcpipportu keeps its previous value.
            tcpipportu = CInt(deger)
            ' The box shows tcpipportu, not the raw line. If CInt fails on text such as "abc", the
            ' assignment is skipped, and the box shows whatever port value was held before. The
            ' error then stays set, so the next check treats the ParcalamaSorulari(11) line as
            ' missing and stores 0.
            Ayarlar.TextBox27.Text = tcpipportu

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(11) = Val(deger)
            ' Slots 11 to 15 continue the numeric pattern. A blank or missing line gives 0, shown
            ' as "0" in the box.
            Ayarlar.TextBox28.Text = ParcalamaSorulari(11)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(12) = Val(deger)
            Ayarlar.TextBox29.Text = ParcalamaSorulari(12)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(13) = Val(deger)
            Ayarlar.TextBox30.Text = ParcalamaSorulari(13)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(14) = Val(deger)
            Ayarlar.TextBox31.Text = ParcalamaSorulari(14)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(15) = Val(deger)
            Ayarlar.TextBox32.Text = ParcalamaSorulari(15)

            ' CiftYuzAyniDosyada and CheckBox6 are turned off on a missing line and on an exact
            ' "False". Any other text turns them on.
            deger = Trim(LineInput(29))
            If Err.Number <> 0 Then
                Err.Clear()
                CiftYuzAyniDosyada = False
                Ayarlar.CheckBox6.Checked = False
            Else
                If deger = "False" Then
                    CiftYuzAyniDosyada = False
                    Ayarlar.CheckBox6.Checked = False
                Else
                    CiftYuzAyniDosyada = True
                    Ayarlar.CheckBox6.Checked = True
                End If
            End If

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            Select Case deger
                Case "0"
                    Ayarlar.RadioButton24.Checked = True
                Case "1"
                    Ayarlar.RadioButton23.Checked = True
                Case "2"
                    Ayarlar.RadioButton21.Checked = True
                Case "3"
                    Ayarlar.RadioButton19.Checked = True
            End Select
            ' BarkodRengi accepts codes 0 to 3, with buttons in descending order from
            ' RadioButton24 to RadioButton19.
            BarkodRengi = Val(deger)


            ' Missing line falls back to 1, which ticks RadioButton43.
            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "1"
            End If
            deger = Trim(deger)
            Select Case deger
                Case "0"
                    Ayarlar.RadioButton44.Checked = True
                Case "1"
                    Ayarlar.RadioButton43.Checked = True
            End Select
            ' A value outside 0 and 1 is stored without ticking either button. "3" gives
            ' OkumaZamaniEklensin = 3.
            OkumaZamaniEklensin = Val(deger)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "False"
            End If
            deger = Trim(deger)
            If deger = "False" Then
                ' NBarkodQR joins the three barcode flags set earlier. It uses the same rule:
                ' missing or "False" off, anything else on.
                NBarkodQR = False
                Ayarlar.CheckBox10.Checked = False
            Else
                NBarkodQR = True
                Ayarlar.CheckBox10.Checked = True

            End If


            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ' Slots 16 to 30 fill text boxes in descending order, TextBox47 down to TextBox33.
            ParcalamaSorulari(16) = Val(deger)
            Ayarlar.TextBox47.Text = ParcalamaSorulari(16)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(17) = Val(deger)
            Ayarlar.TextBox46.Text = ParcalamaSorulari(17)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(18) = Val(deger)
            Ayarlar.TextBox45.Text = ParcalamaSorulari(18)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(19) = Val(deger)
            Ayarlar.TextBox44.Text = ParcalamaSorulari(19)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(20) = Val(deger)
            Ayarlar.TextBox43.Text = ParcalamaSorulari(20)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(21) = Val(deger)
            Ayarlar.TextBox42.Text = ParcalamaSorulari(21)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(22) = Val(deger)
            Ayarlar.TextBox41.Text = ParcalamaSorulari(22)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(23) = Val(deger)
            Ayarlar.TextBox40.Text = ParcalamaSorulari(23)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(24) = Val(deger)
            Ayarlar.TextBox39.Text = ParcalamaSorulari(24)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(25) = Val(deger)
            Ayarlar.TextBox38.Text = ParcalamaSorulari(25)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(26) = Val(deger)
            Ayarlar.TextBox37.Text = ParcalamaSorulari(26)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(27) = Val(deger)
            Ayarlar.TextBox36.Text = ParcalamaSorulari(27)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(28) = Val(deger)
            Ayarlar.TextBox35.Text = ParcalamaSorulari(28)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(29) = Val(deger)
            Ayarlar.TextBox34.Text = ParcalamaSorulari(29)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ParcalamaSorulari(30) = Val(deger)
            ' After slot 30 is filled, ParcalamaSorulari indexes 1 to 30 have each been written
            ' once during this load. A failed read in any slot gives 0.
            Ayarlar.TextBox33.Text = ParcalamaSorulari(30)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            ' TextBox49 to TextBox52 only show their values; no variable is set from them here.
            Ayarlar.TextBox49.Text = deger

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            Ayarlar.TextBox50.Text = deger

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            Ayarlar.TextBox51.Text = deger

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            Ayarlar.TextBox52.Text = deger

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            Select Case deger
                Case "0"
                    Ayarlar.RadioButton47.Checked = True
                Case "1"
                    Ayarlar.RadioButton46.Checked = True
                Case "2"
                    Ayarlar.RadioButton45.Checked = True
            End Select
            ' Kalite300 accepts codes 0 to 2, shown on RadioButton47 down to RadioButton45. Any
            ' other number is still stored.
            Kalite300 = Val(deger)


            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            Select Case deger
                Case "0"
                    Ayarlar.RadioButton51.Checked = True
                Case "1"
                    Ayarlar.RadioButton50.Checked = True
                Case "2"
                    Ayarlar.RadioButton49.Checked = True
                Case "3"
                    Ayarlar.RadioButton48.Checked = True
            End Select
            ' ColorDropOut accepts codes 0 to 3, with buttons RadioButton51 down to RadioButton48.
            ' A missing line stores 0.
            ColorDropOut = Val(deger)


            ' Colour name text is stored as read, with a fixed fallback name used when the line is
            ' missing.
            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "Macenta"
            End If
            deger = Trim(deger)
            ' The same trimmed text goes to both ComboBox3 and FormRengi, so the fixed fallback
            ' name is shown as well as stored.
            Ayarlar.ComboBox3.Text = deger
            FormRengi = deger

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "12"
            End If
            deger = Trim(deger)
            Ayarlar.TextBox55.Text = deger
            EkranFontBoyu = Val(deger)
            ' Only 6 to 20 is kept; anything else becomes 12. The text box still shows the raw
            ' value. For example, "30" shows 30 while EkranFontBoyu is 12.
            If EkranFontBoyu < 6 Or EkranFontBoyu > 20 Then
                EkranFontBoyu = 12
            End If



            ' CokluYontem falls back to 3 when the line is missing.
            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "3"
            End If
            deger = Trim(deger)
            Select Case deger
                Case "0"
                    Ayarlar.RadioButton52.Checked = True
                Case "1"
                    Ayarlar.RadioButton53.Checked = True
                Case "2"
                    Ayarlar.RadioButton54.Checked = True
                Case "3"
                    Ayarlar.RadioButton61.Checked = True
                Case "4"
                    Ayarlar.RadioButton62.Checked = True

            End Select
            ' The fallback "3" ticks RadioButton61. "5" stores CokluYontem = 5 and changes no
            ' button.
            CokluYontem = Val(deger)

            deger = Trim(LineInput(29))
            If Err.Number <> 0 Then
                Err.Clear()
                ' AyriKayit and CheckBox11 follow the checked flag pattern, where a missing line
                ' means off.
                AyriKayit = False
                Ayarlar.CheckBox11.Checked = False
            Else
                If deger = "False" Then
                    AyriKayit = False
                    Ayarlar.CheckBox11.Checked = False
                Else
                    AyriKayit = True
                    Ayarlar.CheckBox11.Checked = True
                End If
            End If
            ' CokBarkodBas and CokBarkodBit both fall back to 1.
            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "1"
            End If
            deger = Trim(deger)
            Ayarlar.TextBox54.Text = deger
            ' CokBarkodBas goes to TextBox54, and CokBarkodBit next goes to TextBox53, so the box
            ' numbers run opposite to the file order.
            CokBarkodBas = Val(deger)


            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "1"
            End If
            deger = Trim(deger)
            Ayarlar.TextBox53.Text = deger
            CokBarkodBit = Val(deger)

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "False"
            End If
            deger = Trim(deger)
            If deger = "False" Then
                ' SkewKullanilsin uses the "False" fallback form rather than a separate error
                ' branch, with the same result: a missing line turns it off.
                SkewKullanilsin = False
                Ayarlar.CheckBox15.Checked = False
            Else
                SkewKullanilsin = True
                Ayarlar.CheckBox15.Checked = True
            End If


            deger = Trim(LineInput(29))
            If Err.Number <> 0 Then
                Err.Clear()
                ' BaslarkenKontrol and CheckBox12 are off on a missing line or an exact "False",
                ' and on for any other text.
                BaslarkenKontrol = False
                Ayarlar.CheckBox12.Checked = False
            Else
                If deger = "False" Then
                    BaslarkenKontrol = False
                    Ayarlar.CheckBox12.Checked = False
                Else
                    BaslarkenKontrol = True
                    Ayarlar.CheckBox12.Checked = True
                End If
            End If

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ' Database connection fields are stored as trimmed text. A missing line gives an empty
            ' string.
            SQLUserName = deger
            Ayarlar.TextBox56.Text = SQLUserName

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ' SQLServerAdi is shown in a combo box rather than a text box. Its text is set
            ' directly, and an empty value clears it.
            SQLServerAdi = deger
            Ayarlar.ComboBox4.Text = SQLServerAdi


            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            OracleUserName = deger
            Ayarlar.TextBox59.Text = OracleUserName

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ' OracleHost follows OracleUserName in the file and, like it, is trimmed text with an
            ' empty fallback.
            OracleHost = deger
            Ayarlar.ComboBox13.Text = OracleHost

            deger = Trim(LineInput(29))
            If Err.Number <> 0 Then
                Err.Clear()
                ' AnalizYazilsin and CheckBox13 follow the checked flag pattern.
                AnalizYazilsin = False
                Ayarlar.CheckBox13.Checked = False
            Else
                If deger = "False" Then
                    AnalizYazilsin = False
                    Ayarlar.CheckBox13.Checked = False
                Else
                    AnalizYazilsin = True
                    Ayarlar.CheckBox13.Checked = True
                End If
            End If

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ' DinamikOrtalama and DinamikAlt take the trimmed text as is, with no numeric
            ' conversion here.
            DinamikOrtalama = deger
            Ayarlar.TextBox62.Text = deger

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            DinamikAlt = deger
            Ayarlar.TextBox63.Text = deger
            ' Err is cleared first so the check below reflects only this read. The three lines
            ' (red, green, blue) are read only when the first one succeeds. If it fails,
            ' ArkaKirmizi(1), ArkaYesil(1) and ArkaMavi(1) keep their current values.
            Err.Clear()
            deger = LineInput(29)
            If Err.Number <> 0 Then
            Else
                ArkaKirmizi(1) = Val(deger)
                ' The green and blue reads are not checked. If the file ends right after a red
                ' value of "200", deger still holds "200", so green and blue both become 200. The
                ' leftover error is cleared at the start of the next block.
                deger = LineInput(29)
                ArkaYesil(1) = Val(deger)
                deger = LineInput(29)
                ArkaMavi(1) = Val(deger)
            End If


            Err.Clear()
            deger = LineInput(29)
            If Err.Number <> 0 Then
            Else
                ' Foreground colour code mapped to an RGB triple. 0 gives white (255,255,255), 1
                ' black, 2 yellow (255,255,0), 3 blue, 4 red. Any other code leaves
                ' OnKirmizi/OnYesil/OnMavi(1) unchanged. CInt rounds, so "2.6" becomes 3 and
                ' selects blue.
                OnRenkID(1) = CInt(Val(deger))
                ' The code is converted again instead of reusing OnRenkID(1), and both give the
                ' same number. OnRenkID(1) keeps codes that match no case, so "7" stores 7 while
                ' the three colour values stay as they were.
                Select Case CInt(Val(deger))
                    Case 0
                        OnKirmizi(1) = 255
                        OnYesil(1) = 255
                        OnMavi(1) = 255
                    Case 1
                        OnKirmizi(1) = 0
                        OnYesil(1) = 0
                        OnMavi(1) = 0
                    Case 2
                        OnKirmizi(1) = 255
                        OnYesil(1) = 255
                        OnMavi(1) = 0
                    Case 3
                        OnKirmizi(1) = 0
                        OnYesil(1) = 0
                        OnMavi(1) = 255
                    Case 4
                        OnKirmizi(1) = 255
                        OnYesil(1) = 0
                        OnMavi(1) = 0
                End Select
            End If


            ' Second colour slot. It uses the same layout as slot 1: three background lines, then
            ' one foreground code line.
            Err.Clear()
            ' Each colour slot normally takes four lines, so the three slots span twelve lines
            ' before the MarkReaderHassasiyeti flag. Slots 2 and 3 also read green and blue
            ' without checks.
            deger = LineInput(29)
            If Err.Number <> 0 Then
            Else
                ArkaKirmizi(2) = Val(deger)
                deger = LineInput(29)
                ArkaYesil(2) = Val(deger)
                deger = LineInput(29)
                ArkaMavi(2) = Val(deger)
            End If

            Err.Clear()
            deger = LineInput(29)
            If Err.Number <> 0 Then
            Else
                OnRenkID(2) = CInt(Val(deger))
                Select Case CInt(Val(deger))
                    Case 0
                        OnKirmizi(2) = 255
                        OnYesil(2) = 255
                        OnMavi(2) = 255
                    Case 1
                        OnKirmizi(2) = 0
                        OnYesil(2) = 0
                        OnMavi(2) = 0
                    Case 2
                        OnKirmizi(2) = 255
                        OnYesil(2) = 255
                        OnMavi(2) = 0
                    Case 3
                        OnKirmizi(2) = 0
                        OnYesil(2) = 0
                        OnMavi(2) = 255
                    Case 4
                        OnKirmizi(2) = 255
                        OnYesil(2) = 0
                        OnMavi(2) = 0
                End Select
            End If

            ' Third colour slot, with the same layout as slots 1 and 2.
            Err.Clear()
            deger = LineInput(29)
            If Err.Number <> 0 Then
            Else
                ArkaKirmizi(3) = Val(deger)
                deger = LineInput(29)
                ArkaYesil(3) = Val(deger)
                deger = LineInput(29)
                ArkaMavi(3) = Val(deger)
            End If

            Err.Clear()
            deger = LineInput(29)
            If Err.Number <> 0 Then
            Else
                OnRenkID(3) = CInt(Val(deger))
                Select Case CInt(Val(deger))
                    Case 0
                        OnKirmizi(3) = 255
                        OnYesil(3) = 255
                        OnMavi(3) = 255
                    Case 1
                        OnKirmizi(3) = 0
                        OnYesil(3) = 0
                        OnMavi(3) = 0
                    Case 2
                        OnKirmizi(3) = 255
                        OnYesil(3) = 255
                        OnMavi(3) = 0
                    Case 3
                        OnKirmizi(3) = 0
                        OnYesil(3) = 0
                        OnMavi(3) = 255
                    Case 4
                        OnKirmizi(3) = 255
                        OnYesil(3) = 0
                        OnMavi(3) = 0
                End Select
            End If
            ' A missing line or "False" leaves MarkReaderHassasiyeti and CheckBox14 off.
            deger = Trim(LineInput(29))
            If Err.Number <> 0 Then
                Err.Clear()
                MarkReaderHassasiyeti = False
                Ayarlar.CheckBox14.Checked = False
            Else
                ' Any text other than exactly "False", including an empty line, turns
                ' MarkReaderHassasiyeti and CheckBox14 on.
                MarkReaderHassasiyeti = (deger <> "False")
                Ayarlar.CheckBox14.Checked = MarkReaderHassasiyeti
            End If
            ' Runs only after all three colour slots have been filled from the file.
            RenkAyarla()

            ' Cleared so that the check below reflects only this read.
            Err.Clear()
            deger = Trim(LineInput(29))
            ' When AyarlarIceriden is True, the line is consumed but fmt_adi and the Sek_Oku combo
            ' box are left as they are.
            If AyarlarIceriden = True Then
            Else
                If Err.Number <> 0 Then
                    Err.Clear()
                    fmt_adi = ""
                Else
                    fmt_adi = Trim(deger)
                End If
                ' Sek_Oku.ComboBox1 shows the loaded name. It is blank when the line was missing,
                ' but only when AyarlarIceriden is not True.
                Sek_Oku.ComboBox1.Text = fmt_adi
            End If
            ' This Clear also matters when AyarlarIceriden is True. The failure of the previous
            ' read is then never cleared inside the skipped branch and would otherwise reach the
            ' TumResim check.
            Err.Clear()
            ' Trim does not reset Err, so the check below still sees a failure from this read.
            deger = Trim(LineInput(29))
            deger = Trim(deger)
            If Err.Number <> 0 Then
                Err.Clear()
                TumResim = False
                Ayarlar.CheckBox17.Checked = False
            Else
                If deger = "False" Then
                    TumResim = False
                    Ayarlar.CheckBox17.Checked = False
                Else
                    TumResim = True
                    Ayarlar.CheckBox17.Checked = True
                End If
            End If


            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            ' sqlvt and SQLTabloAdi are shown in combo boxes ComboBox5 and ComboBox6 as trimmed
            ' text. A missing line gives an empty value.
            sqlvt = deger
            Ayarlar.ComboBox5.Text = sqlvt

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = ""
            End If
            deger = Trim(deger)
            SQLTabloAdi = deger
            Ayarlar.ComboBox6.Text = SQLTabloAdi

            ' Six lines are read and discarded only to keep the position in the file. The seventh
            ' read below is the barcode-check flag. Removing any of these reads would shift every
            ' setting after them.
            Err.Clear()
            deger = Trim(LineInput(29))
            Err.Clear()
            deger = Trim(LineInput(29))
            Err.Clear()
            deger = Trim(LineInput(29))
            Err.Clear()
            deger = Trim(LineInput(29))
            Err.Clear()
            deger = Trim(LineInput(29))
            Err.Clear()
            deger = Trim(LineInput(29))
            Err.Clear()
            deger = Trim(LineInput(29))
            ' Each discarded read was preceded by Err.Clear, so the check below sees only an error
            ' from the seventh read.
            deger = Trim(deger)
            ' As above, AyarlarIceriden True leaves BarkodKontrol and its check box untouched,
            ' after the line has been read.
            If AyarlarIceriden = True Then
            Else
                ' When AyarlarIceriden is True, an error from the seventh read is not cleared
                ' here. It is cleared by the Err.Clear that starts the next block.
                If Err.Number <> 0 Then
                    Err.Clear()
                    BarkodKontrol = False
                    Sek_Oku.CheckBox19.Checked = False
                Else
                    If deger = "False" Then
                        BarkodKontrol = False
                        Sek_Oku.CheckBox19.Checked = False
                    Else
                        BarkodKontrol = True
                        Sek_Oku.CheckBox19.Checked = True
                    End If
                End If
            End If

            ' Only an exact "0" gives SormaZamani = 0. A missing line or any other text gives 1.
            Err.Clear()
            ' The leading Err.Clear also drops any error left by the barcode-check read when
            ' AyarlarIceriden skipped its branch.
            deger = Trim(LineInput(29))
            If Err.Number <> 0 Then
                Err.Clear()
                SormaZamani = 1
                Ayarlar.RadioButton64.Checked = True
            Else
                If deger = "0" Then
                    SormaZamani = 0
                    Ayarlar.RadioButton63.Checked = True
                Else
                    SormaZamani = 1
                    Ayarlar.RadioButton64.Checked = True
                End If
            End If


            ' ArizaPenNo falls back to 2 when the line is missing.
            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "2"
            End If
            deger = Trim(deger)
            ArizaPenNo = Val(deger)
            ' The box shows the stored number. A missing line shows 2, and a non-numeric line
            ' shows 0.
            Ayarlar.TextBox69.Text = ArizaPenNo

            ' A fixed default text is used when the line is missing.
            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "Optik Okuyucu = Sekonic = Syrino"
            End If
            deger = Trim(deger)
            ' Slogan keeps the inner spacing of the line but not spaces at its ends. A missing
            ' line stores the fixed default text.
            Slogan = deger
            Ayarlar.TextBox70.Text = Slogan

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "False"
            End If
            deger = Trim(deger)
            If deger = "False" Then
                ' ElleBesleme and CheckBox3 are off on a missing line or an exact "False", and on
                ' otherwise.
                ElleBesleme = False
                Ayarlar.CheckBox3.Checked = False
            Else
                ElleBesleme = True
                Ayarlar.CheckBox3.Checked = True
            End If

            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "5"
            End If
            deger = Trim(deger)
            ' A missing line falls back to "5", which shows as 5 and becomes a five-second
            ' TimeSpan. ToString on the string returns the same text.
            ZamanAsimiStr = deger
            Ayarlar.TextBox2.Text = ZamanAsimiStr.ToString
            ' The stored number is seconds, read with Val as AyarKaydet does: "90" is 90 seconds,
            ' and an empty value gives zero.
            ZamanAsimi = TimeSpan.FromSeconds(Val(ZamanAsimiStr))
            deger = LineInput(29)
            If Err.Number <> 0 Then
                Err.Clear()
                deger = "0"
            End If
            deger = Trim(deger)
            ' Any non-zero number ticks CheckBox21; zero or non-numeric text clears it.
            CozunurlukKontrol = Val(deger)
            If CozunurlukKontrol = 0 Then
                Ayarlar.CheckBox21.Checked = False
            Else
                ' This is the last value read. Reads after it are not attempted, so any extra
                ' lines at the end of the file are ignored.
                Ayarlar.CheckBox21.Checked = True
            End If
            ' Closes file number 29 opened above. The same number must not be open elsewhere while
            ' this runs.
            FileClose(29)
            ' Called after the file is closed, with CropFile as loaded above. CropFile may be
            ' empty if that line was missing.
            CropAc(CropFile)
        End If
    End Sub

End Module
