' Post-processes one scanned sheet's decoded fields and decides, with the operator when needed,
' whether the sheet is accepted. GosterKontrol walks the rows of the current format FmtSayaci in
' order. For each row it first turns bit strings in Cozum into digits according to the row's
' Goster code, then checks for Hatali or Bosluk marks, duplicates, sequence fills and database
' matches. Results are written back into Cozum in place and reported through module state:
' no_problem, DursunKarari, TepsiKarari, Durbakiim, KosulSaglandi, the Sek_Oku list and the Artan
' counters. Whenever a dialog is needed, the continuous feed on hSkDevice is cancelled first, and
' the function returns 1 only when the operator rejects the sheet.
Partial Module Module1
    ''' <summary>
    ''' Returns 0 when every row was processed, even if no_problem ended False. Returns 1 when the
    ''' operator chose to set the sheet aside; processing then stops at that row.
    ''' </summary>
    Public Function GosterKontrol() As Int32
        ' Index into KosulSaglandi; it stays 0 throughout, so K, V and S rows all share slot 0.
        Dim counterS As Int32 = 0
        Try
            Dim FrmCount As Long = SkDvSr11000Api.SkDv_GetContDataNumber(hSkDevice)
            GosterKontrol = 0
            Dim Kosul As Boolean
            Kosul = False
            ' Reset on every call, so no_problem reflects only this sheet; any row below can clear
            ' it.
            no_problem = True
            Dim HtyTxt As String
            Dim SatSayisi As Int32
            Dim Toplam, Toplanan, Us, jjj, Ordr, TmpIf, Total As Int32
            Dim Gecici As String
            Dim strLog As String
            strLog = ""
            ' Cleared first so that V and S rows react only to a K row earlier in this same sheet.
            KosulSaglandi(counterS) = False
            ' Rows run from 1 to RowCounts-1 in order. The order matters: a K row must come before
            ' the V or S rows that read its flag, and each row's conversion in the first Select
            ' runs before that row's checks in the later ones.
            For SatSayisi = 1 To RowCounts(FmtSayaci) - 1 'Koşulu sağladı mı?
                ' Reset to "1" on every row, which selects the most-significant-first reading in
                ' the İ case.
                Dim Heks As String = "1"

                ' First pass: turns the row's raw mark string into digits in place. Each character
                ' is read with Val, so anything other than a digit, such as a space, counts as 0.
                Select Case UCase(Goster(FmtSayaci, SatSayisi))
                    Case "N"
                        Toplam = 0
                        ' Character jjj carries weight 2^(jjj-1), so the first character is the
                        ' least significant bit. For "101" the sum is 1 + 0 + 4 = 5.
                        For jjj = 1 To Len(Cozum(FmtSayaci, SatSayisi))
                            Toplanan = Val(Mid(Cozum(FmtSayaci, SatSayisi), jjj, 1))
                            Toplam = Toplam + Toplanan * 2 ^ (jjj - 1)
                        Next jjj
                        Dim StrSans As String
                        StrSans = Trim(Str(Toplam))
                        ' The result is forced to three digits: 5 becomes "005", 42 becomes "042",
                        ' and above 999 only the last three digits stay, so 1023 becomes "023".
                        ' Values from 100 to 999 keep Str's text with its leading space trimmed.
                        If Toplam < 10 Then
                            StrSans = "00" & Trim(Str(Toplam))
                        ElseIf Toplam < 100 Then
                            StrSans = "0" & Trim(Str(Toplam))
                        ElseIf Toplam > 999 Then
                            StrSans = Microsoft.VisualBasic.Right(Trim(Str(Toplam)), 3)
                        End If
                        Cozum(FmtSayaci, SatSayisi) = StrSans
                    ' UCase follows the current culture, so a lowercase i reaches this case
                    ' instead of "I" only under a Turkish culture. Each group of four characters
                    ' becomes one decimal number. Groups worth 10 to 15 add two digits, so the
                    ' output length can vary.
                    Case "İ"
                        Gecici = ""
                        If Heks = "1" Then
                            ' Weights are 8, 4, 2, 1 from the first character of each group:
                            ' "01011100" gives 5 then 12, so the field becomes "512". In a
                            ' trailing group shorter than four, Mid returns empty for the missing
                            ' characters, which then read as 0.
                            For Ordr = 1 To Len(Cozum(FmtSayaci, SatSayisi)) Step 4
                                Toplam = 0
                                For TmpIf = 0 To 3
                                    Us = 3 - TmpIf
                                    Toplanan = Val(Mid(Cozum(FmtSayaci, SatSayisi), TmpIf + Ordr, 1))
                                    Toplam = Toplam + Toplanan * 2 ^ (Us)
                                Next TmpIf
                                Gecici = Gecici & Trim(Str(Toplam))
                            Next Ordr
                        End If
                        ' Same grouping, but the first character of each group has weight 1 and
                        ' the fourth has weight 8.
                        If Heks = "2" Then
                            For Ordr = 1 To Len(Cozum(FmtSayaci, SatSayisi)) Step 4
                                Toplam = 0
                                For TmpIf = 0 To 3
                                    Us = TmpIf
                                    Toplanan = Val(Mid(Cozum(FmtSayaci, SatSayisi), TmpIf + Ordr, 1))
                                    Toplam = Toplam + Toplanan * 2 ^ (Us)
                                Next TmpIf
                                Gecici = Gecici & Trim(Str(Toplam))
                            Next Ordr
                        End If
                        Cozum(FmtSayaci, SatSayisi) = Gecici
                    ' Two layouts are selected by VerticalFills; any other value leaves Cozum
                    ' unchanged.
                    Case "I"
                        ' "Y" reads consecutive groups of four through Ordr+3-TmpIf, so the fourth
                        ' character has weight 1 and the first weight 8; "0011" gives 3.
                        If VerticalFills(FmtSayaci, SatSayisi) = "Y" Then
                            HtyTxt = ""
                            For Ordr = 1 To Len(Cozum(FmtSayaci, SatSayisi)) Step 4
                                Total = 0
                                For TmpIf = 0 To 3
                                    Total = Total + Val(Mid(Cozum(FmtSayaci, SatSayisi), Ordr + 3 - TmpIf, 1)) * 2 ^ TmpIf
                                Next TmpIf
                                HtyTxt = HtyTxt & Trim(Str(Total))
                            Next Ordr
                            Cozum(FmtSayaci, SatSayisi) = HtyTxt
                        End If
                        If VerticalFills(FmtSayaci, SatSayisi) = "D" Then
                            HtyTxt = ""
                            ' "D" treats the string as four blocks of UZUN characters, where block
                            ' k holds bit 2^k of every column. One number results per column, so
                            ' the output has UZUN digits when each value is below 10.
                            For Ordr = 1 To UZUN(FmtSayaci, SatSayisi)
                                Total = 0
                                For TmpIf = 0 To 3
                                    ' Example with UZUN 2 and "10010011": column 1 reads positions
                                    ' 1, 3, 5, 7 as 1, 0, 0, 1, giving 1 + 8 = 9. Column 2 reads
                                    ' positions 2, 4, 6, 8 as 0, 1, 0, 1, giving 2 + 8 = 10, so
                                    ' the field becomes "910".
                                    Total = Total + Val(Mid(Cozum(FmtSayaci, SatSayisi), TmpIf * UZUN(FmtSayaci, SatSayisi) + Ordr, 1)) * 2 ^ TmpIf
                                Next TmpIf
                                HtyTxt = HtyTxt & Trim(Str(Total))
                            Next Ordr
                            Cozum(FmtSayaci, SatSayisi) = HtyTxt
                        End If
                    ' Marks the condition as met when the value contains no Bosluk. With counterS
                    ' at 0, the comparison with Chr(counterS) is skipped, so any value without
                    ' Bosluk sets the flag.
                    Case "K"
                        If InStr(Cozum(FmtSayaci, SatSayisi), Bosluk, CompareMethod.Binary) = 0 Then
                            If counterS > 10 Then
                                If Cozum(FmtSayaci, SatSayisi) = Chr(counterS) Then
                                    KosulSaglandi(counterS) = True
                                End If
                            Else
                                KosulSaglandi(counterS) = True
                            End If
                        End If
                End Select
                Kosul = False
                Dim LabelTmp As String = ""
                If Kosul = True Then
                Else
                    ' Builds the dialog label from the field name plus the side of the sheet. With
                    ' ArkaYuz at 0 every row is front side; otherwise rows below ArkaYuz are front
                    ' and the rest are back.
                    LabelTmp = DAdi(FmtSayaci, SatSayisi)
                    If ArkaYuz = 0 Then
                        LabelTmp = (LabelTmp & " Ön Yüz ")
                    Else
                        If SatSayisi < ArkaYuz Then
                            LabelTmp = (LabelTmp & " Ön Yüz ")
                        Else
                            LabelTmp = (LabelTmp & " Arka Yüz ")
                        End If
                    End If
                    If Len(Trim(LabelTmp)) = 0 Then LabelTmp = " "
                    Select Case UCase(Goster(FmtSayaci, SatSayisi))
                        ' Y, W and G rows whose value contains Hatali need a decision here. W and
                        ' G rows then go on to their own checks below as well.
                        Case "Y", "W", "G"
                            If InStr(Cozum(FmtSayaci, SatSayisi), Hatali, CompareMethod.Binary) Then
                                ' With Dursun at 0 the operator is asked. Otherwise the sheet is
                                ' flagged for stopping and for the second tray without any dialog.
                                If Dursun = 0 Then
begin:
                                    ' The feed is cancelled before the modal dialogs so the
                                    ' scanner does not run on while the operator decides.
                                    SkDvSr11000Api.SkDv_ReqContFeed_Cancel(hSkDevice)
                                    HtyTxt = "Hatalı kodlanan alan var (" & LabelTmp & ")! Kaydedilsin mi?"
                                    ' Yes leads to manual entry. No leads to a second question:
                                    ' confirming sets the sheet aside by returning 1, while
                                    ' answering No there returns to the first question, so the
                                    ' operator must pick one path.
                                    If MsgBox(HtyTxt, 4) = MsgBoxResult.Yes Then GoTo [continue]
                                    HtyTxt = "Hatalı kağıt arasına atılacak onaylıyor musunuz?"
                                    If MsgBox(HtyTxt, 4) <> MsgBoxResult.No Then
                                        no_problem = False
                                        GoTo icikontrolden
                                    End If

                                    GoTo begin
[continue]:
                                    HtyTxt = "Lütfen yazınız " & LabelTmp
                                    Dim MevcutDeger As String = Cozum(FmtSayaci, SatSayisi)
                                    Dim Girilen As String
                                    ' The current value is the default. Cancelling the InputBox
                                    ' yields an empty string, which the length fitting below turns
                                    ' into UZUN spaces.
                                    Girilen = InputBox(HtyTxt, , MevcutDeger)
                                    ' The entry is forced to exactly UZUN characters: with UZUN 4,
                                    ' "12" becomes "12  " and "123456" becomes "1234".
                                    If Len(Girilen) = UZUN(FmtSayaci, SatSayisi) Then
                                        Cozum(FmtSayaci, SatSayisi) = Girilen
                                    Else
                                        If Len(Girilen) < UZUN(FmtSayaci, SatSayisi) Then
                                            Cozum(FmtSayaci, SatSayisi) = Girilen & Space(UZUN(FmtSayaci, SatSayisi) - Len(Girilen))
                                        Else
                                            Cozum(FmtSayaci, SatSayisi) = Mid(Girilen, 1, UZUN(FmtSayaci, SatSayisi))
                                        End If
                                    End If
                                    Dim ToplaDur As Integer
                                    HtyTxt = Cozum(FmtSayaci, SatSayisi) & " onaylıyormusunuz?" & vbCr
                                    HtyTxt = HtyTxt & "Evet : Onaylıyorum okumaya devam et" & vbCr
                                    HtyTxt = HtyTxt & "Hayır : Onaylamıyorum hatalı kagit" & vbCr
                                    HtyTxt = HtyTxt & "İptal : Tekrar düzelteceğim"
                                    ' Style 3 shows Yes/No/Cancel buttons, which return 6, 7 and
                                    ' 2. Yes keeps the value and goes on, No rejects the sheet,
                                    ' and Cancel reopens the entry box.
                                    ToplaDur = MsgBox(HtyTxt, 3)
                                    If ToplaDur = 6 Then GoTo devamet
                                    If ToplaDur = 7 Then
                                        no_problem = False
                                        GoTo icikontrolden
                                    End If
                                    If ToplaDur = 2 Then GoTo [continue]
                                Else
                                    ' These flags are set for a faulty Y, W or G row while Dursun
                                    ' is nonzero, and the row still passes through the later
                                    ' checks.
                                    DursunKarari = True
                                    TepsiKarari = True
                                    no_problem = False
                                End If
devamet:
                            End If
                    End Select
                End If
                Select Case UCase(Goster(FmtSayaci, SatSayisi))
                    ' Puts Ayrac between characters: "123" becomes "1", Ayrac, "2", Ayrac, "3".
                    ' After the loop the counter equals the length, so the last Mid picks the
                    ' final character. An empty value stays empty, and a single character is kept
                    ' as is.
                    Case "E"
                        Dim OkunanDeger As String
                        Dim EsitlikKontrolu As Int32
                        OkunanDeger = ""
                        For EsitlikKontrolu = 1 To Len(Cozum(FmtSayaci, SatSayisi)) - 1
                            OkunanDeger = OkunanDeger & Mid(Cozum(FmtSayaci, SatSayisi), EsitlikKontrolu, 1) & Ayrac
                        Next EsitlikKontrolu
                        OkunanDeger = OkunanDeger & Mid(Cozum(FmtSayaci, SatSayisi), EsitlikKontrolu, 1)
                        Cozum(FmtSayaci, SatSayisi) = OkunanDeger
                    Case "W"
                        HtyTxt = Cozum(FmtSayaci, SatSayisi)
                        ' W rows are also challenged when they contain Bosluk or equal sifir12.
                        ' They go through the same ask, enter and confirm cycle as above.
                        If InStr(HtyTxt, Bosluk, CompareMethod.Binary) > 0 Or HtyTxt = sifir12 Then

begin2:
                            If Dursun = 0 Then
                                SkDvSr11000Api.SkDv_ReqContFeed_Cancel(hSkDevice)
                                HtyTxt = "Hatalı kodlanan alan var (" & LabelTmp & ")! Kaydedilsin mi?"
                                If MsgBox(HtyTxt, 4) = MsgBoxResult.Yes Then GoTo continue2
                                HtyTxt = "Hatalı kağıt arasına atılacak onaylıyor musunuz?"
                                If MsgBox(HtyTxt, 4) <> MsgBoxResult.No Then
                                    no_problem = False
                                    GoTo icikontrolden
                                End If

                                GoTo begin2
continue2:
                                Dim MevcutDeger As String = Cozum(FmtSayaci, SatSayisi)
                                Dim Girilen As String
                                Girilen = InputBox("Lütfen yazınız " & LabelTmp, "Okuma", MevcutDeger)
                                If Len(Girilen) = UZUN(FmtSayaci, SatSayisi) Then
                                    Cozum(FmtSayaci, SatSayisi) = Girilen
                                Else
                                    If Len(Girilen) < UZUN(FmtSayaci, SatSayisi) Then
                                        Cozum(FmtSayaci, SatSayisi) = Girilen & Space(UZUN(FmtSayaci, SatSayisi) - Len(Girilen))
                                    Else
                                        Cozum(FmtSayaci, SatSayisi) = Mid(Girilen, 1, UZUN(FmtSayaci, SatSayisi))
                                    End If
                                End If
                                Dim ToplaDur As Integer
                                HtyTxt = Cozum(FmtSayaci, SatSayisi) & " onaylıyormusunuz?" & vbCr
                                HtyTxt = HtyTxt & "Evet : Onaylıyorum okumaya devam et" & vbCr
                                HtyTxt = HtyTxt & "Hayır : Onaylamıyorum hatalı kagit" & vbCr
                                HtyTxt = HtyTxt & "İptal : Tekrar düzelteceğim"
                                ToplaDur = MsgBox(HtyTxt, 3)
                                If ToplaDur = 6 Then GoTo devamet2
                                If ToplaDur = 7 Then
                                    no_problem = False
                                    GoTo icikontrolden
                                End If
                                If ToplaDur = 2 Then GoTo continue2
                                GoTo devamet2
                            Else
                                DursunKarari = True
                                TepsiKarari = True
                                no_problem = False
                            End If
devamet2:
                        End If
                    ' Duplicate check against Sek_Oku.List1. Setting Text selects a matching item
                    ' if one exists, so SelectedIndex stays -1 only for a value not seen before,
                    ' and that value is then added to the list.
                    Case "G"
                        Sek_Oku.List1.SelectedIndex = -1
                        Sek_Oku.List1.Text = Cozum(FmtSayaci, SatSayisi)
                        If Sek_Oku.List1.SelectedIndex = -1 Then
                            Sek_Oku.List1.Items.Add(Cozum(FmtSayaci, SatSayisi))
                        Else
                            ' A repeated value stops the run and asks whether to save it again.
                            ' Yes sets no_problem back to True, replacing any False set by earlier
                            ' rows of this sheet; No rejects the sheet.
                            DursunKarari = True
                            SkDvSr11000Api.SkDv_ReqContFeed_Cancel(hSkDevice)
                            HtyTxt = "Bu bilgi daha önce kaydedildi, tekrar kaydedilsin mi?"
                            Dim ToplaDur As Integer
                            ToplaDur = MsgBox(HtyTxt, 4)
                            If ToplaDur = 6 Then no_problem = True
                            If ToplaDur = 7 Then
                                no_problem = False
                                GoTo icikontrolden
                            End If
                        End If
                    Case "P"
                        ' Blank P values are accepted without checks. Only values holding Bosluk
                        ' are prompted, and unlike the Y, W and G path, this one does not depend
                        ' on Dursun.
                        If Len(Trim(Cozum(FmtSayaci, SatSayisi))) = 0 Then GoTo bitis3

                        If InStr(Cozum(FmtSayaci, SatSayisi), Bosluk, CompareMethod.Binary) Then
begin3:
                            DursunKarari = True
                            SkDvSr11000Api.SkDv_ReqContFeed_Cancel(hSkDevice)
                            HtyTxt = "Hatalı kodlanan alan var (" & LabelTmp & ")! Kaydedilsin mi?"
                            If MsgBox(HtyTxt, 4) = MsgBoxResult.Yes Then GoTo continue3
                            HtyTxt = "Hatalı kağıt arasına atılacak onaylıyor musunuz?"
                            If MsgBox(HtyTxt, 4) <> MsgBoxResult.No Then
                                no_problem = False
                                GoTo icikontrolden
                            End If

                            GoTo begin3
continue3:
                            HtyTxt = "Lütfen yazınız" & LabelTmp
                            Dim Girilen As String
                            Girilen = InputBox(HtyTxt, "Okuma", Cozum(FmtSayaci, SatSayisi))
                            If Len(Girilen) = UZUN(FmtSayaci, SatSayisi) Then
                                Cozum(FmtSayaci, SatSayisi) = Girilen
                            Else
                                If Len(Girilen) < UZUN(FmtSayaci, SatSayisi) Then
                                    Cozum(FmtSayaci, SatSayisi) = Girilen & Space(UZUN(FmtSayaci, SatSayisi) - Len(Girilen))
                                Else
                                    Cozum(FmtSayaci, SatSayisi) = Mid(Girilen, 1, UZUN(FmtSayaci, SatSayisi))
                                End If
                            End If
                            Dim ToplaDur As Integer
                            HtyTxt = Cozum(FmtSayaci, SatSayisi) & " onaylıyormusunuz?" & vbCr
                            HtyTxt = HtyTxt & "Evet : Onaylıyorum okumaya devam et" & vbCr
                            HtyTxt = HtyTxt & "Hayır : Onaylamıyorum hatalı kagit" & vbCr
                            HtyTxt = HtyTxt & "İptal : Tekrar düzelteceğim"
                            ToplaDur = MsgBox(HtyTxt, 3)
                            ' A Yes/No/Cancel box can return only 6, 7 or 2, so every answer is
                            ' handled here.
                            If ToplaDur = 6 Then GoTo bitis3
                            If ToplaDur = 7 Then
                                no_problem = False
                                GoTo icikontrolden
                            End If
                            If ToplaDur = 2 Then GoTo continue3
                        End If
bitis3:
                    ' Fills a blank T field from the Artan counter and then advances it. With UZUN
                    ' 5 and Artan holding 42, the field becomes "00042" and Artan becomes 43. A
                    ' counter longer than UZUN is cut to its first UZUN characters.
                    Case "T"
                        If Trim(Cozum(FmtSayaci, SatSayisi)) = "" Then
                            If Len(Artan(FmtSayaci, SatSayisi)) > UZUN(FmtSayaci, SatSayisi) Then
                                End_Deg = Mid(Artan(FmtSayaci, SatSayisi), 1, UZUN(FmtSayaci, SatSayisi))
                            Else
                                End_Deg = New String("0"c, UZUN(FmtSayaci, SatSayisi) - Len(Artan(FmtSayaci, SatSayisi))) & Artan(FmtSayaci, SatSayisi)
                            End If
                            Cozum(FmtSayaci, SatSayisi) = End_Deg
                            ' Artan is not local, so the count carries over from one call to the
                            ' next and grows only when a blank field is filled.
                            Artan(FmtSayaci, SatSayisi) = Artan(FmtSayaci, SatSayisi) + 1
                        Else
                            If Trim(Cozum(FmtSayaci, SatSayisi)) = "" Then
                                If Len(Artan(FmtSayaci, SatSayisi)) > UZUN(FmtSayaci, SatSayisi) Then
                                    End_Deg = Mid(Artan(FmtSayaci, SatSayisi), 1, UZUN(FmtSayaci, SatSayisi))
                                Else
                                    End_Deg = New String("0"c, UZUN(FmtSayaci, SatSayisi) - Len(Artan(FmtSayaci, SatSayisi))) & Artan(FmtSayaci, SatSayisi)
                                End If
                                Cozum(FmtSayaci, SatSayisi) = End_Deg
                                Artan(FmtSayaci, SatSayisi) = Artan(FmtSayaci, SatSayisi) + 1
                            End If
                        End If
                    ' Sets Durbakiim when the value matches Duracaz, ignoring case and outer
                    ' spaces; nothing here clears it.
                    Case "Ş"
                        If Trim(UCase(Cozum(FmtSayaci, SatSayisi))) = Trim(UCase(Duracaz(FmtSayaci, SatSayisi))) Then Durbakiim = 1
                End Select

                ' In this last section, a second output tray means problems are recorded without
                ' prompting. Without one, a failed database match prompts the operator.
                If CiftCikisTepsisiVar Then
                    Select Case UCase(Goster(FmtSayaci, SatSayisi))
                        ' Z, Q and A rows fail on Hatali; U rows also fail on Bosluk. Each failure
                        ' appends the row number to strLog, with Str's leading space, so a U row
                        ' with both marks is logged twice.
                        Case "Z", "Q", "A"
                            If InStr(Cozum(FmtSayaci, SatSayisi), Hatali, CompareMethod.Binary) Then
                                TepsiKarari = True
                                no_problem = False
                                strLog = strLog & Str(SatSayisi)
                            End If
                        Case "U"
                            If InStr(Cozum(FmtSayaci, SatSayisi), Hatali, CompareMethod.Binary) Then
                                TepsiKarari = True
                                no_problem = False
                                strLog = strLog & Str(SatSayisi)
                            End If
                            If InStr(Cozum(FmtSayaci, SatSayisi), Bosluk, CompareMethod.Binary) Then
                                TepsiKarari = True
                                no_problem = False
                                strLog = strLog & Str(SatSayisi)
                            End If
                        ' V and S rows are checked only when a K row earlier in this sheet set
                        ' KosulSaglandi. They clear no_problem without setting TepsiKarari.
                        Case "V"
                            If KosulSaglandi(counterS) = True Then
                                If InStr(Cozum(FmtSayaci, SatSayisi), Bosluk, CompareMethod.Binary) Then
                                    no_problem = False
                                    strLog = strLog & Str(SatSayisi)
                                End If
                                If InStr(Cozum(FmtSayaci, SatSayisi), Hatali, CompareMethod.Binary) Then
                                    no_problem = False
                                    strLog = strLog & Str(SatSayisi)
                                End If
                            End If
                        Case "S"
                            If KosulSaglandi(counterS) = True Then
                                If InStr(Cozum(FmtSayaci, SatSayisi), Hatali, CompareMethod.Binary) Then
                                    no_problem = False
                                    strLog = strLog & Str(SatSayisi)
                                End If
                            End If
                    End Select
                    ' Looks the value up in a database table when the row is marked "1" and a
                    ' field name is configured. The value is passed as a parameter, while the
                    ' table and column names are joined into the command text. Only whether a
                    ' matching row exists matters.
                    If DogrulanacakAlan(FmtSayaci, SatSayisi) = "1" And SQLKullan And DogrulamaAlani <> "" Then
                        Dim KayitBulundu As Boolean = False
                        Dim SqlKomutu As New SqlClient.SqlCommand("Select * from " & DogrulamaTablosu & " where " & DogrulamaAlani & "=@Deger", SQLBaglantisiY)
                        SqlKomutu.Parameters.AddWithValue("@Deger", Cozum(FmtSayaci, SatSayisi))
                        Using okuyucu As IDataReader = SqlKomutu.ExecuteReader
                            If okuyucu.Read Then
                                KayitBulundu = True
                            End If
                        End Using
                        If KayitBulundu = False Then
                            no_problem = False
                            strLog = strLog & Str(SatSayisi)
                        End If
                    End If
                    ' Same lookup through Oracle, using the :Deger bind variable. If SQLKullan and
                    ' OracleKullan are both set, both lookups run.
                    If DogrulanacakAlan(FmtSayaci, SatSayisi) = "1" And OracleKullan And DogrulamaAlani <> "" Then
                        Dim KayitBulundu As Boolean = False
                        Dim Komut As New Oracle.DataAccess.Client.OracleCommand("Select * from " & DogrulamaTablosu & " where " & DogrulamaAlani & "=:Deger", OracleBaglantisi)
                        Komut.Parameters.Add("Deger", Cozum(FmtSayaci, SatSayisi))
                        Using okuyucu As Oracle.DataAccess.Client.OracleDataReader = Komut.ExecuteReader
                            If okuyucu.Read Then
                                KayitBulundu = True
                            End If
                        End Using
                        If KayitBulundu = False Then
                            no_problem = False
                            strLog = strLog & Str(SatSayisi)
                        End If
                    End If
                Else
                    If DogrulanacakAlan(FmtSayaci, SatSayisi) = "1" And SQLKullan And DogrulamaAlani <> "" Then
                        Dim KayitBulundu As Boolean = False
                        Dim SqlKomutu As New SqlClient.SqlCommand("Select * from " & DogrulamaTablosu & " where " & DogrulamaAlani & "=@Deger", SQLBaglantisiY)
                        SqlKomutu.Parameters.AddWithValue("@Deger", Cozum(FmtSayaci, SatSayisi))
                        Using okuyucu As IDataReader = SqlKomutu.ExecuteReader
                            If okuyucu.Read Then
                                KayitBulundu = True
                            End If
                        End Using
                        ' Without a second tray, a missing record stops the run, and the operator
                        ' resolves it through the same ask, enter and confirm cycle. The entered
                        ' value is not looked up again.
                        LabelTmp = DAdi(FmtSayaci, SatSayisi)
                        If KayitBulundu = False Then
begin4:
                            DursunKarari = True
                            SkDvSr11000Api.SkDv_ReqContFeed_Cancel(hSkDevice)
                            If MsgBox("Hatalı kodlanan alan var (" & LabelTmp & ")! Kaydedilsin mi?", 4) = MsgBoxResult.Yes Then GoTo continue4
                            If MsgBox("Hatalı kağıt arasına atılacak onaylıyor musunuz?", 4) <> MsgBoxResult.No Then
                                no_problem = False
                                GoTo icikontrolden
                            End If

                            GoTo begin4
continue4:
                            Dim MevcutDeger As String = Cozum(FmtSayaci, SatSayisi)
                            Dim Girilen As String
                            Girilen = InputBox("Lütfen yazınız " & LabelTmp, "Okuma", MevcutDeger)
                            If Len(Girilen) = UZUN(FmtSayaci, SatSayisi) Then
                                Cozum(FmtSayaci, SatSayisi) = Girilen
                            Else
                                If Len(Girilen) < UZUN(FmtSayaci, SatSayisi) Then
                                    Cozum(FmtSayaci, SatSayisi) = Girilen & Space(UZUN(FmtSayaci, SatSayisi) - Len(Girilen))
                                Else
                                    Cozum(FmtSayaci, SatSayisi) = Mid(Girilen, 1, UZUN(FmtSayaci, SatSayisi))
                                End If
                            End If
                            Dim ToplaDur As Integer
                            HtyTxt = Cozum(FmtSayaci, SatSayisi) & " onaylıyormusunuz?" & vbCr
                            HtyTxt = HtyTxt & "Evet : Onaylıyorum okumaya devam et" & vbCr
                            HtyTxt = HtyTxt & "Hayır : Onaylamıyorum hatalı kagit" & vbCr
                            HtyTxt = HtyTxt & "İptal : Tekrar düzelteceğim"
                            ' Yes falls through, and the loop continues with the next row.
                            ToplaDur = MsgBox(HtyTxt, 3)
                            If ToplaDur = 7 Then
                                no_problem = False
                                GoTo icikontrolden
                            End If
                            If ToplaDur = 2 Then GoTo continue4
                        End If
                    End If
                    ' Oracle form of the lookup and prompt above.
                    If DogrulanacakAlan(FmtSayaci, SatSayisi) = "1" And OracleKullan And DogrulamaAlani <> "" Then
                        Dim KayitBulundu As Boolean = False
                        Dim Komut As New Oracle.DataAccess.Client.OracleCommand("Select * from " & DogrulamaTablosu & " where " & DogrulamaAlani & "=:Deger", OracleBaglantisi)
                        Komut.Parameters.Add("Deger", Cozum(FmtSayaci, SatSayisi))
                        Using okuyucu As Oracle.DataAccess.Client.OracleDataReader = Komut.ExecuteReader
                            If okuyucu.Read Then
                                KayitBulundu = True
                            End If
                        End Using
                        LabelTmp = DAdi(FmtSayaci, SatSayisi)
                        If KayitBulundu = False Then
begin5:
                            DursunKarari = True
                            SkDvSr11000Api.SkDv_ReqContFeed_Cancel(hSkDevice)
                            If MsgBox("Hatalı kodlanan alan var (" & LabelTmp & ")! Kaydedilsin mi?", 4) = MsgBoxResult.Yes Then GoTo continue5
                            If MsgBox("Hatalı kağıt arasına atılacak onaylıyor musunuz?", 4) <> MsgBoxResult.No Then
                                no_problem = False
                                GoTo icikontrolden
                            End If

                            GoTo begin5
continue5:
                            Dim MevcutDeger As String = Cozum(FmtSayaci, SatSayisi)
                            Dim Girilen As String
                            Girilen = InputBox("Lütfen yazınız " & LabelTmp, "Okuma", MevcutDeger)
                            If Len(Girilen) = UZUN(FmtSayaci, SatSayisi) Then
                                Cozum(FmtSayaci, SatSayisi) = Girilen
                            Else
                                If Len(Girilen) < UZUN(FmtSayaci, SatSayisi) Then
                                    Cozum(FmtSayaci, SatSayisi) = Girilen & Space(UZUN(FmtSayaci, SatSayisi) - Len(Girilen))
                                Else
                                    Cozum(FmtSayaci, SatSayisi) = Mid(Girilen, 1, UZUN(FmtSayaci, SatSayisi))
                                End If
                            End If
                            Dim ToplaDur As Integer
                            HtyTxt = Cozum(FmtSayaci, SatSayisi) & " onaylıyormusunuz?" & vbCr
                            HtyTxt = HtyTxt & "Evet : Onaylıyorum okumaya devam et" & vbCr
                            HtyTxt = HtyTxt & "Hayır : Onaylamıyorum hatalı kagit" & vbCr
                            HtyTxt = HtyTxt & "İptal : Tekrar düzelteceğim"
                            ToplaDur = MsgBox(HtyTxt, 3)
                            If ToplaDur = 7 Then
                                no_problem = False
                                GoTo icikontrolden
                            End If
                            If ToplaDur = 2 Then GoTo continue5
                        End If
                    End If
                End If

                ' The normal path skips the rejection block and reaches the next row.
                GoTo devamet3

' Every rejection lands here. The return value becomes 1 and the loop is left at once, so later
' rows are neither converted nor checked.
icikontrolden:
                GosterKontrol = 1
                GoTo bitirsin
devamet3:
            Next SatSayisi
bitirsin:
        Catch ex As Exception
            ' Any exception, such as a failed query or device call, ends the loop and marks the
            ' sheet as having a problem. The return value stays as it was.
            no_problem = False
        End Try


    End Function
End Module
