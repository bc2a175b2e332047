' Turns the Markings grid of per-cell mark darkness values into answer text for rectangular form
' regions, and reads a fresh grid from the OMR device. Each decoder walks a region's cells in a
' chosen order and maps each cell's position to one character of the caller's letter string Cozx.
' It keeps or blanks that character by comparing the cell's value with lower, upper and threshold
' levels. All decoders share module-level settings and add row or column maxima into koyuluksayaci
' and koyuluktoplami. YUSB_Kutu_Coz_Ters writes CutoffLevel and UstLimit, which
' YUSB_Kutu_Coz_Coklu reads, so call order changes results.
Partial Module Module1

    'Kutu Bölütlerini kullanmadan yoğunluk yapalım. tüm kutu yoğun ise onu yaz. o halde yoğun olanları tespit et.

    Function YUSB_Kutu_Coz_Coklu(ByVal x1 As Short, ByVal x2 As Short, ByVal y1 As Short, ByVal y2 As Short, ByVal YogAlt As Integer, ByVal YogUst As Integer, ByVal Cozx As String, ByVal YonuX As String, ByVal SatAralik As Integer, ByVal SutAralik As Integer, ByVal dinamik As Integer, ByVal esigi As Integer, ByVal Par1 As String, ByVal Par2 As String) As String
        ' Appends characters for a box region scanned row by row: x runs from x1 to x2 by
        ' SatAralik, and i runs from y1 to y2 by SutAralik. A cell at or under CutoffLevel adds
        ' nothing. A cell above it adds the letter at its box number c, or, when it is not dark
        ' enough, Par2 (if Par1 is "B") or Bosluk. A space at position c of the caller's string
        ' makes that box add nothing even when it is dark.
        Dim koy As Integer
        Dim e, c, o As Integer
        Dim kutusira As Integer
        Dim s As Integer
        Dim cozyapilan As String
        Dim CozulenString As String
        Dim i As Integer
        Dim x As Integer
        Dim y As Short
        Dim eskideger As Integer

        ' eskideger stays 0 throughout this function, so the threshold test below compares e
        ' itself with esigi.
        eskideger = 0


        ' The skew setting fixes the lower level at 5. When dynamic analysis is on and the caller
        ' asks for it, DinamikAlt replaces that value, because it is applied second.
        If SkewKullanilsin = True Then
            YogAlt = 5
        End If
        If MEMDinamikAnaliz = True Then
            If dinamik = 1 Then
                YogAlt = DinamikAlt
            End If
        End If

        ' The blank mask is taken before the default and "~" substitutions and before
        ' TurkceyeCevir, so it follows the caller's positions. An empty mask makes Mid$ return "",
        ' which is never a space, so every box can then give its letter.
        cozyapilan = Cozx

        ' An empty letter string falls back to a five-letter set, and any "~" swaps in the full
        ' letter, digit and sign set.
        If Trim(Cozx) = "" Then Cozx = "ABCDE"
        If InStr(Cozx, "~") Then Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZabcçdefgğhıijklmnoöprsştuüvyz1234567890!'#+%&/()=-_"

        Cozx = TurkceyeCevir(Cozx)
        ' This writes the module-level UstLimit that the clamp below reads.
        UstLimit = YogUst

        x = x1
        ' y is the floor a box must pass to give its letter; it never rises, so every mark above it
        ' gives its letter, however dark the marks before it.
        y = YogAlt
        CozulenString = ""
        While x <= x2
            ' s collects the darkest value in this row for the dynamic totals added after the row.
            s = 0
            For i = y1 To y2 Step SutAralik
                ' Markings holds 48 cells per row: row x, column i is at (x - 1) * 48 + i - 1, so
                ' row 2, column 3 is at index 50.
                e = Markings(i - 1 + (x - 1) * 48)
                If e > s Then
                    s = e
                End If

                ' Clamping happens only without a threshold and when Koyuluk is 1; it caps e at
                ' UstLimit.
                If esigi = 0 Then

                    If Koyuluk = 1 Then
                        If e >= UstLimit Then
                            e = UstLimit
                        End If
                    End If
                End If

                ' Boxes per row. With y1 = 1, y2 = 9 and SutAralik = 2 this gives 5. A box at row
                ' x1 + 2 with SatAralik = 2 and i = 5 then gets c = 1 * 5 + 2 + 1 = 8.
                kutusira = ((y2 - y1) / SutAralik) + 1
                ' o is the box row and koy the box column inside the region. / is floating
                ' division, so assigning to Integer rounds when an offset is not a whole number of
                ' steps.
                o = (x - x1) / SatAralik
                koy = (i - y1) / SutAralik

                c = (o * kutusira) + koy + 1

                ' CutoffLevel is module-level and is also written by YUSB_Kutu_Coz_Ters, so its
                ' value here depends on earlier calls.
                If e > CutoffLevel Then
                    If esigi = 0 Then

                        'Yoğunluk En son kutu_coz subrutininde set ediliyor
                        If e > y Then

                            If Mid$(cozyapilan, c, 1) <> " " Then
                                CozulenString = CozulenString & Mid$(Cozx, c, 1)
                            End If

                        Else

                            If Par1 = "B" Then
                                CozulenString = CozulenString & Par2
                            Else
                                CozulenString = CozulenString & Bosluk
                            End If

                        End If
                    Else
                        If e > y Then 'esik değere gore bosugu ve yogunlugu karsilastirma
                            ' Because eskideger is 0, a letter is kept only when e exceeds esigi.
                            ' For example, esigi 8 and e 6 over a floor of 5 gives the blank
                            ' value.
                            If Math.Abs(e - eskideger) > esigi Then

                                If Mid$(cozyapilan, c, 1) <> " " Then
                                    CozulenString = CozulenString & Mid$(Cozx, c, 1)
                                End If
                            Else
                                If Par1 = "B" Then
                                    CozulenString = CozulenString & Par2
                                Else
                                    CozulenString = CozulenString & Bosluk
                                End If
                            End If
                        Else

                            If Par1 = "B" Then
                                CozulenString = CozulenString & Par2
                            Else
                                CozulenString = CozulenString & Bosluk
                            End If

                        End If
                    End If
                End If
            Next i

            ' SatAralik must be positive for x to pass x2 and end the loop.
            x = x + SatAralik
            ' With dinamik 1, each row holding any nonzero mark adds its darkest value to
            ' koyuluktoplami and one to koyuluksayaci; these are module-level totals shared with
            ' the other decoders.
            If dinamik = 1 Then
                If s > 0 Then
                    koyuluksayaci = koyuluksayaci + 1
                    koyuluktoplami = koyuluktoplami + s
                End If
            End If
        End While

        YUSB_Kutu_Coz_Coklu = CozulenString

    End Function


    ''' <summary>
    ''' Returns a single answer for a box region. It gives the letter of the winning box, Hatali
    ''' when marks tie or sit too close, or Par2/Bosluk when no box qualifies. The letter string is
    ''' first regrouped so its row blocks run in reverse order, and onmuarkami chooses whether box
    ''' columns count from y1 or from y2.
    ''' </summary>
    Public Function YUSB_Kutu_Coz_Ters(ByVal x1 As Short, ByVal x2 As Short, ByVal y1 As Short, ByVal y2 As Short, ByVal YogAlt As Integer, ByVal YogUst As Integer, ByVal Cozx As String, ByVal YonuX As String, ByVal SatAralik As Integer, ByVal SutAralik As Integer, ByVal dinamik As Integer, ByVal esigi As Integer, ByVal onmuarkami As String, ByVal Par1 As String, ByVal Par2 As String) As String
        Dim koy As Integer
        Dim e, c, o As Integer
        Dim kutusira As Integer
        Dim s As Integer
        Dim cozyapilan As String
        Dim i As Integer
        Dim x As Integer
        Dim y As Short
        Dim strSon As String
        Dim eskideger As Integer

        eskideger = 0
        ' These are the same lower-level overrides as in YUSB_Kutu_Coz_Coklu; the later one wins.
        If SkewKullanilsin = True Then
            YogAlt = 5
        End If
        If MEMDinamikAnaliz = True Then
            If dinamik = 1 Then
                YogAlt = DinamikAlt
            End If
        End If

        If Trim(Cozx) = "" Then Cozx = "ABCDE"
        If InStr(Cozx, "~") Then Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZabcçdefgğhıijklmnoöprsştuüvyz1234567890!'#+%&/()=-_"

        Cozx = TurkceyeCevir(Cozx)
        cozyapilan = Cozx

        Dim uzunluk As Integer
        Dim sira As Integer


        ' uzunluk counts the region's rows, and eleman is the number of letters per row. For
        ' example, "ABCDEF" over rows 1 to 3 gives eleman 2 and blocks AB, CD, EF, which are
        ' rebuilt as EFCDAB.
        uzunluk = (x2 - x1) + 1

        Dim eleman As Integer
        ' When the string length is not a multiple of uzunluk, eleman is rounded to the nearest
        ' whole number.
        eleman = Len(Cozx) / uzunluk

        sira = 1
        Dim i2 As Integer

        ' The array gets indices 0 to uzunluk; the blocks fill 1 to uzunluk and index 0 stays
        ' empty.
        Dim tersiht(uzunluk) As String
        For i2 = 1 To uzunluk
            tersiht(i2) = Mid$(Cozx, sira, eleman)
            sira = sira + eleman
        Next i2
        Cozx = ""
        For i2 = uzunluk To 1 Step -1
            Cozx = Cozx & tersiht(i2)
        Next i2

        UstLimit = YogUst

        x = x1
        y = YogAlt
        ' This sets the module-level cutoff to the lower level, which YUSB_Kutu_Coz_Coklu also
        ' reads.
        CutoffLevel = y

        ' strSon holds the answer so far. It starts as the blank value that is returned when no
        ' box qualifies.
        If Par1 = "B" Then
            strSon = Par2
        Else
            strSon = Bosluk
        End If
        ' From here the blank mask follows the regrouped string, unlike in YUSB_Kutu_Coz_Coklu.
        cozyapilan = Cozx
        While x <= x2
            s = 0
            For i = y1 To y2 Step SutAralik
                e = Markings(i - 1 + (x - 1) * 48)
                If e > s Then
                    s = e
                End If


                If esigi = 0 Then
                    If Koyuluk = 1 Then
                        If e >= UstLimit Then
                            e = UstLimit
                        End If
                    End If
                End If
                kutusira = ((y2 - y1) / SutAralik) + 1

                o = (x - x1) / SatAralik

                ' With onmuarkami "2", box columns count from y1. Any other value counts from y2,
                ' making y2 column 0 and mirroring the letter order within each row.
                If onmuarkami = "2" Then
                    koy = (i - y1) / SutAralik
                Else
                    koy = (y2 - i) / SutAralik
                End If

                c = (o * kutusira) + koy + 1

                If e > CutoffLevel Then
                    ' Without a threshold, y rises to each new darkest value, so the darkest box
                    ' wins. A later equal value turns the answer into Hatali, and a still darker
                    ' box after that replaces it. For example, YogAlt 5 with marks 10, 10, 12 in
                    ' boxes 1 to 3 gives the first letter, then Hatali, then the third letter.
                    If esigi = 0 Then
                        'Yoğunluk En son kutu_coz subrutininde set ediliyor
                        If e > y Then
                            If Mid$(cozyapilan, c, 1) <> " " Then
                                y = e
                                strSon = Mid$(Cozx, c, 1)
                            End If

                        Else
                            If e = y Then
                                If Mid$(cozyapilan, c, 1) <> " " Then
                                    strSon = Hatali
                                End If
                            End If
                        End If
                    Else
                        ' With a threshold, y stays at the lower level, and eskideger tracks the
                        ' darkest value across the whole box. A mark differing from it by more
                        ' than esigi, darker or lighter, gives its letter; a mark within esigi
                        ' gives Hatali. With esigi 3, marks 10 then 12 end as Hatali, while 10
                        ' then 20 end as the second letter.
                        If e > y Then

                            If Math.Abs(e - eskideger) > esigi Then

                                If Mid$(cozyapilan, c, 1) <> " " Then
                                    strSon = Mid$(Cozx, c, 1)

                                End If
                                If Not (e < eskideger) Then
                                    eskideger = e
                                End If
                            Else
                                If Not (e < eskideger) Then
                                    eskideger = e
                                End If
                                If Mid$(cozyapilan, c, 1) <> " " Then
                                    strSon = Hatali
                                End If
                            End If

                        End If
                    End If
                End If
            Next i

            ' These are the same per-row dynamic totals as in YUSB_Kutu_Coz_Coklu.
            x = x + SatAralik
            If dinamik = 1 Then
                If s > 0 Then
                    koyuluksayaci = koyuluksayaci + 1
                    koyuluktoplami = koyuluktoplami + s
                End If
            End If
        End While

        YUSB_Kutu_Coz_Ters = strSon

    End Function
    ''' <summary>
    ''' Decodes a region row by row and appends one character per scanned cell: the cell's letter
    ''' when it is marked, otherwise Par2 or Bosluk. YonuX picks the scan order. The letter index
    ''' always counts from y1, so Cozx is reversed for scans that start at y2, putting its first
    ''' letter at column y2.
    ''' </summary>
    Public Function YUSBYanCozCoklu(ByVal x1 As Short, ByVal x2 As Short, ByVal y1 As Short, ByVal y2 As Short, ByVal YogAlt As Integer, ByVal YogUst As Integer, ByVal Cozx As String, ByVal YonuX As String, ByVal SatAralik As Integer, ByVal SutAralik As Integer, ByVal dinamik As Integer, ByVal Par1 As String, ByVal Par2 As String) As String
        Dim x As Integer
        Dim y As Short
        Dim e As Integer
        Dim i As Integer
        Dim sat As String
        Dim sutcount As Integer
        Dim lCoz2 As String

        ' Unlike the box decoders, dynamic analysis here sets the lower level to 2 rather than
        ' DinamikAlt.
        If SkewKullanilsin = True Then
            YogAlt = 5
        End If
        If MEMDinamikAnaliz = True Then
            If dinamik = 1 Then
                YogAlt = 2
            End If
        End If

        If Trim(Cozx) = "" Then Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"

        Dim topalan As String
        ' ctrl records that "~" chose the built-in letter set, which is then never reversed.
        Dim ctrl As Boolean = False


        If InStr(Cozx, "~") Then
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
            ctrl = True
        End If

        Cozx = TurkceyeCevir(Cozx)

        Dim ySayaci As Integer
        topalan = ""
        Dim XYon As Integer
        Dim YYon As Integer
        Dim yBas As Integer
        Dim yBit As Integer
        Dim xBas As Integer
        Dim xBit As Integer

        lCoz2 = ""
        ' Zero steps become 1 so the For loops can finish; the signs are applied after the
        ' direction is chosen.
        If SatAralik = 0 Then SatAralik = 1
        If SutAralik = 0 Then SutAralik = 1


        ' The first letter of the code picks the row order (A from x1, Y from x2), and the second
        ' picks the column order (G from y1, L from y2).
        Select Case YonuX
            Case Is = "AG"
                XYon = 1
                YYon = 1
                yBas = y1
                yBit = y2
                xBas = x1
                xBit = x2

            Case Is = "YG"
                XYon = -1
                YYon = 1
                yBas = y1
                yBit = y2
                xBas = x2
                xBit = x1

            Case Is = "AL"
                XYon = 1
                YYon = -1
                yBas = y2
                yBit = y1
                xBas = x1
                xBit = x2
                If ctrl = False Then
                    For ySayaci = Len(Cozx) To 1 Step -1
                        topalan = topalan + Mid$(Cozx, ySayaci, 1)
                    Next ySayaci
                    'cozx olarak ters text'i veriyoruz. 
                    Cozx = topalan
                End If
            Case Is = "YL"
                XYon = -1
                YYon = -1
                yBas = y2
                yBit = y1
                xBas = x2
                xBit = x1
                If ctrl = False Then
                    For ySayaci = Len(Cozx) To 1 Step -1
                        topalan = topalan + Mid$(Cozx, ySayaci, 1)
                    Next ySayaci
                    Cozx = topalan
                End If
        End Select

        ' Folding the direction into the steps lets one pair of For loops cover all four scans;
        ' the letter index uses Math.Abs to undo the sign.
        SatAralik = SatAralik * XYon
        SutAralik = SutAralik * YYon

        ' y is reset to the lower level for each row and never raised, so every cell still above
        ' YogAlt after clamping gives its letter.
        For x = xBas To xBit Step SatAralik
            y = YogAlt
            sat = ""
            sutcount = 0
            For i = yBas To yBit Step SutAralik
                ' Rows here are 48 cells apart in Markings, as in the box decoders.
                e = Markings(i - 1 + (x - 1) * 48)
                If e > sutcount Then sutcount = e
                If e > YogAlt Then
                    If Koyuluk = 1 Then
                        If e >= YogUst Then e = YogUst
                    End If
                    ' If YogUst is not above YogAlt, clamping can drop e to y or below; that cell
                    ' then adds nothing and the row's text gets shorter.
                    If e > y Then
                        ' The letter position is (i - y1) / step + 1; for example, y1 1, step 2
                        ' and i 7 give position 4. A space there yields the blank value instead of
                        ' a letter.
                        If Mid$(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1) <> " " Then
                            sat = sat & Mid$(Cozx, (((i - y1) / Math.Abs(SutAralik)) + 1), 1)
                        Else
                            If Par1 = "B" Then
                                sat = sat & Par2
                            Else
                                sat = sat & Bosluk
                            End If
                        End If
                    End If
                Else
                    If Par1 = "B" Then
                        sat = sat & Par2
                    Else
                        sat = sat & Bosluk
                    End If
                End If
            Next i

            ' Here each row's darkest value goes into the shared totals whatever dinamik is.
            If sutcount > 0 Then
                koyuluktoplami = koyuluktoplami + sutcount
                koyuluksayaci = koyuluksayaci + 1
            End If


            lCoz2 = lCoz2 + sat

        Next x

        YUSBYanCozCoklu = lCoz2


    End Function


    ''' <summary>
    ''' Asks the OMR device for a gradation grid and returns it as 80 rows of 48 values. gelen goes
    ''' out as the third command byte, the digit "0" or "1" after "DL", and any other value is sent
    ''' as 0.
    ''' </summary>
    Function MarkGradationAl(ByVal gelen As Integer) As Byte()

        Dim size As Integer = 0
        Dim Readbuff(4000) As Byte
        Dim data(3840) As Byte
        Dim initkomut(3) As Byte
        Dim hata As Long

        Dim geri As Long

        If gelen < 0 Or gelen > 1 Then
            gelen = 0
        End If
        MarkGradationAl = Nothing
        size = 3
        initkomut(0) = Asc("D")
        initkomut(1) = Asc("L")
        initkomut(2) = gelen + Asc("0")
        ' The three command bytes are sent starting at initkomut(0), with length size.
        hata = OMR_SendData(initkomut(0), size)

        ' geri is the requested length: one byte is read first, then up to the whole buffer. The
        ' second read starts at Readbuff(0) again, over the first byte.
        geri = 1
        hata = OMR_ReceiveData(Readbuff(0), geri)
        geri = Readbuff.Length
        hata = OMR_ReceiveData(Readbuff(0), geri)

        MarkGradationAl = Readbuff
        Dim i As Integer
        Dim j As Integer
        ' The reply is read as 80 records of 49 bytes after a 6-byte offset, and the first 48
        ' bytes of each are copied into one row of data. For example, record 2, byte 5 comes from
        ' 2 * 49 + 6 + 5 = 109 and goes to 2 * 48 + 5 = 101.
        For j = 0 To 47
            For i = 0 To 79
                data((i * 48) + j) = Readbuff((i * 49) + 6 + j)
                ' Values under 30 are zeroed. The highest index read is 79 * 49 + 6 + 47 = 3924,
                ' inside Readbuff, and 3840 of data's 3841 elements are filled.
                If Readbuff((i * 49) + 6 + j) < 30 Then
                    data((i * 48) + j) = 0
                End If
            Next i
        Next j
        MarkGradationAl = data
    End Function
    ''' <summary>
    ''' Produces one answer per column y of a region by scanning its rows. It keeps one letter,
    ''' Hatali for ambiguous marks, or Bosluk when nothing qualifies, and appends that piece to the
    ''' result. Levels arrive on a small scale and are converted to Markings values, and the row
    ''' stride comes from MarkInfo.columns.
    ''' </summary>
    Public Function MYUSBDikCoz(ByVal x1 As Short, ByVal x2 As Short, ByVal y1 As Short, ByVal y2 As Short, ByVal YogAlt As Integer, ByVal YogUst As Integer, ByVal Cozx As String, ByVal YonuX As String, ByVal SatAralik As Integer, ByVal SutAralik As Integer, ByVal dinamik As Integer, ByVal esigi As Integer) As String
        Dim x As Short
        Dim y As Integer
        Dim e As Integer
        Dim i As Integer
        Dim sutcount As Integer
        Dim eskideger As Integer
        Dim lCoz2 As String

        ' For example, YogAlt 3 becomes 75 and YogUst 10 becomes 152. The dynamic lower level adds
        ' 36 instead of 42, so DinamikAlt 3 gives 69. No skew override applies in this function.
        YogAlt = YogAlt * 11 + 42
        YogUst = YogUst * 11 + 42

        If MEMDinamikAnaliz = True Then
            If dinamik = 1 Then
                YogAlt = (DinamikAlt * 11) + 36
            End If
        End If

        Dim topalan As String
        Dim ters As Integer

        Dim metniYaz As String
        Dim cozxasil As String
        Dim XYon As Integer
        Dim YYon As Integer
        Dim yBas As Integer
        Dim yBit As Integer
        Dim xBas As Integer
        Dim xBit As Integer

        Dim kRef As Integer

        ' cozxasil keeps the caller's string as the blank mask, before defaults, "~" and reversal.
        cozxasil = Cozx

        If Trim(Cozx) = "" Then Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
        topalan = ""

        ters = 0
        If InStr(Cozx, "~") Then
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
            ters = 1
        End If
        Cozx = TurkceyeCevir(Cozx)
        lCoz2 = ""

        metniYaz = ""
        If SatAralik = 0 Then SatAralik = 1
        If SutAralik = 0 Then SutAralik = 1


        ' The first letter picks the column order (G from y1, L from y2), and the second picks the
        ' row order (A from x1, Y from x2). Cozx is reversed only for codes that scan rows from
        ' x2, and never when "~" was given.
        Select Case YonuX
            Case Is = "GA"
                XYon = 1
                YYon = 1
                yBas = y1
                yBit = y2
                xBas = x1
                xBit = x2

            Case Is = "GY"
                XYon = -1
                YYon = 1
                yBas = y1
                yBit = y2
                xBas = x2
                xBit = x1
                If ters = 0 Then
                    For kRef = Len(Cozx) To 1 Step -1
                        topalan = topalan + Mid$(Cozx, kRef, 1)
                    Next kRef
                    Cozx = topalan
                End If
            Case Is = "LA"
                XYon = 1
                YYon = -1
                yBas = y2
                yBit = y1
                xBas = x1
                xBit = x2

            Case Is = "LY"
                XYon = -1
                YYon = -1
                yBas = y2
                yBit = y1
                xBas = x2
                xBit = x1
                If ters = 0 Then
                    For kRef = Len(Cozx) To 1 Step -1
                        topalan = topalan + Mid$(Cozx, kRef, 1)
                    Next kRef
                    Cozx = topalan
                End If
        End Select

        SatAralik = SatAralik * XYon
        SutAralik = SutAralik * YYon

        ' esigi is scaled by 10 and is at least 1 from here on: 2 becomes 20 and 0 becomes 1.
        esigi = esigi * 10
        If esigi = 0 Then
            esigi = 1
        End If

        For y = yBas To yBit Step SutAralik

            sutcount = 0
            ' x is this column's running floor, starting at the scaled lower level and raised only
            ' when a mark passes YogUst. eskideger, the darkest accepted value, also restarts for
            ' each column.
            x = YogAlt
            metniYaz = Bosluk

            eskideger = 0
            For i = xBas To xBit Step SatAralik
                ' Row i, column y is at (i - 1) * MarkInfo.columns + y - 1.
                e = Markings(y - 1 + (i - 1) * MarkInfo.columns)
                If e > sutcount Then sutcount = e
                If e > YogAlt Then
                    If esigi = 0 Then
                        If Koyuluk = 1 Then
                            If e >= YogUst Then e = YogUst
                        End If
                        If e > x Then
                            If Mid$(cozxasil, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                x = e
                                metniYaz = Mid$(Cozx, (((i - x1) / Math.Abs(SatAralik)) + 1), 1)
                            End If
                        ElseIf e = x Then
                            If Mid$(cozxasil, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                metniYaz = Hatali
                            End If
                        End If
                    Else
                        If e > x Then
                            ' A mark above YogUst is capped. The first such mark gives its letter
                            ' and lifts x to YogUst, so lighter marks after it are ignored, and a
                            ' second capped mark gives Hatali because its distance from eskideger
                            ' is 0.
                            If e > YogUst Then
                                e = YogUst
                                x = YogUst
                                ' A lighter earlier choice is dropped so the capped mark is
                                ' measured from 0.
                                If eskideger > 0 And eskideger < YogUst Then eskideger = 0
                                If Math.Abs(e - eskideger) < 2 Then
                                    If Not (e < eskideger) Then eskideger = e
                                    If Mid$(cozxasil, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                        metniYaz = Hatali
                                    End If
                                Else
                                    If Not (e < eskideger) Then eskideger = e
                                    If Mid$(cozxasil, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                        metniYaz = Mid$(Cozx, (((i - x1) / Math.Abs(SatAralik)) + 1), 1)
                                    End If
                                End If
                            ElseIf Math.Abs(e - eskideger) > esigi Then
                                If Not (e < eskideger) Then
                                    eskideger = e
                                    If Mid$(cozxasil, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                        metniYaz = Mid$(Cozx, (((i - x1) / Math.Abs(SatAralik)) + 1), 1)
                                    End If
                                End If
                            ElseIf Math.Abs(e - eskideger) = esigi AndAlso eskideger = 0 Then
                                If Not (e < eskideger) Then
                                    eskideger = e
                                    If Mid$(cozxasil, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                        metniYaz = Mid$(Cozx, (((i - x1) / Math.Abs(SatAralik)) + 1), 1)
                                    End If
                                End If
                            Else
                                ' A mark within esigi of the best so far makes the column Hatali;
                                ' with esigi 10, marks 90 then 95 do this.
                                If Not (e < eskideger) Then eskideger = e
                                If Mid$(cozxasil, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                    metniYaz = Hatali
                                End If
                            End If
                        End If
                    End If
                End If
            Next i

            ' Each column adds exactly one piece: its letter, Hatali or Bosluk.
            lCoz2 = lCoz2 + metniYaz
            If dinamik = 1 Then
                If sutcount > 0 Then
                    koyuluksayaci = koyuluksayaci + 1
                    koyuluktoplami = koyuluktoplami + sutcount
                End If
            End If

        Next y
        MYUSBDikCoz = lCoz2

    End Function
    ''' <summary>
    ''' Column-wise counterpart of YUSBYanCozCoklu: for each column it appends one character per
    ''' scanned row, the row's letter when marked or Bosluk otherwise. It takes no threshold and no
    ''' Par1/Par2, so blanks are always Bosluk.
    ''' </summary>
    Public Function MYUSBDikCozCoklu(ByVal x1 As Short, ByVal x2 As Short, ByVal y1 As Short, ByVal y2 As Short, ByVal YogAlt As Short, ByVal YogUst As Short, ByVal Cozx As String, ByVal YonuX As String, ByVal SatAralik As Short, ByVal SutAralik As Short, ByVal dinamik As Integer) As String
        Dim x As Short
        Dim y As Integer
        Dim e As Integer
        Dim i As Integer
        Dim sat As String
        Dim sutcount As Integer
        Dim lCoz2 As String

        If SkewKullanilsin = True Then
            YogAlt = 5
        End If
        If MEMDinamikAnaliz = True Then
            If dinamik = 1 Then
                YogAlt = 2
            End If
        End If

        Dim topalan As String

        Dim cozyapilan As String
        Dim XYon As Integer
        Dim YYon As Integer
        Dim yBas As Integer
        Dim yBit As Integer
        Dim xBas As Integer
        Dim xBit As Integer

        Dim kRef As Integer


        ' The blank mask stays the caller's unreversed string, while letters come from the
        ' converted, possibly reversed Cozx at the same position.
        cozyapilan = Cozx

        If Trim(Cozx) = "" Then Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
        topalan = ""

        If InStr(Cozx, "~") Then
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
        End If
        Cozx = TurkceyeCevir(Cozx)
        lCoz2 = ""

        If SatAralik = 0 Then SatAralik = 1
        If SutAralik = 0 Then SutAralik = 1

        ' Here Cozx is reversed for GY, LA and LY, including when "~" chose the built-in set.
        Select Case YonuX
            Case Is = "GA"
                XYon = 1
                YYon = 1
                yBas = y1
                yBit = y2
                xBas = x1
                xBit = x2

            Case Is = "GY"
                XYon = -1
                YYon = 1
                yBas = y1
                yBit = y2
                xBas = x2
                xBit = x1
                For kRef = Len(Cozx) To 1 Step -1
                    topalan = topalan + Mid$(Cozx, kRef, 1)
                Next kRef
                Cozx = topalan
            Case Is = "LA"
                XYon = 1
                YYon = -1
                yBas = y2
                yBit = y1
                xBas = x1
                xBit = x2

                For kRef = Len(Cozx) To 1 Step -1
                    topalan = topalan + Mid$(Cozx, kRef, 1)
                Next kRef
                Cozx = topalan
            Case Is = "LY"
                XYon = -1
                YYon = -1
                yBas = y2
                yBit = y1
                xBas = x2
                xBit = x1
                For kRef = Len(Cozx) To 1 Step -1
                    topalan = topalan + Mid$(Cozx, kRef, 1)
                Next kRef
                Cozx = topalan

        End Select
        SatAralik = SatAralik * XYon
        SutAralik = SutAralik * YYon

        For y = yBas To yBit Step SutAralik
            sat = ""
            sutcount = 0
            ' x stays at the lower level for the whole column, so every mark still above it after
            ' clamping adds its letter.
            x = YogAlt

            For i = xBas To xBit Step SatAralik
                e = Markings(y - 1 + (i - 1) * MarkInfo.columns)
                If e > sutcount Then sutcount = e
                If e > YogAlt Then
                    If Koyuluk = 1 Then
                        If e >= YogUst Then e = YogUst
                    End If
                    If e > x Then
                        ' The letter position counts rows from x1 as (i - x1) / step + 1; for
                        ' example, x1 3, step 2 and row 9 give 4.
                        If Mid$(cozyapilan, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                            sat = sat & Mid$(Cozx, (((i - x1) / Math.Abs(SatAralik)) + 1), 1)
                        Else
                            sat = sat & Bosluk
                        End If
                    End If

                Else
                    sat = sat & Bosluk
                End If

            Next i

            lCoz2 = lCoz2 + sat

            ' With dinamik 1, each column's darkest nonzero value goes into the shared totals.
            If dinamik = 1 Then

                If sutcount > 0 Then
                    koyuluksayaci = koyuluksayaci + 1
                    koyuluktoplami = koyuluktoplami + sutcount
                End If
            End If
        Next y
        MYUSBDikCozCoklu = lCoz2

    End Function

End Module
