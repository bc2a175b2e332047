''' <summary>
''' Turns a grid of bubble darkness readings into answer characters. Each decoder reads values from
''' the shared Markings2 array over a rectangle of rows x1..x2 and columns y1..y2. It maps each
''' bubble to a position in an alphabet string and returns the chosen characters. The DikCoz
''' functions give one character per column, the YanCoz functions one per row, and the Kutu
''' functions one character for the whole rectangle. The Coklu variants append a character for each
''' bubble instead of choosing one. Rows are 48 readings wide in the unprefixed decoders, the layout
''' MarkGradationAl2 builds, and MarkInfo.columns wide in the M-prefixed ones; the decoders share
''' module-level settings and darkness totals.
''' </summary>
Module Module8000
    ''' <summary>
    ''' Returns one value per scanned column y: the letter of the row whose reading wins, Hatali
    ''' when two readings are too close to tell apart, or the filler (Par2 when Par1 is "B", else
    ''' Bosluk) when none is dark enough. A row's letter sits at position (i - x1) / |SatAralik| + 1
    ''' of the alphabet. The scan direction therefore changes only the order rows are compared in,
    ''' not the position a row maps to. Letter order changes only through reversing Cozx.
    ''' </summary>
    Function YUSBDikCoz2(ByVal x1 As Short, ByVal x2 As Short, ByVal y1 As Short, ByVal y2 As Short, ByVal YogAlt As Integer, ByVal YogUst As Integer, ByVal Cozx As String, ByVal YonuX As String, ByVal SatAralik As Integer, ByVal SutAralik As Integer, ByVal dinamik As Integer, ByVal esigi As Integer, ByVal onmuarkami As Integer, ByVal Par1 As String, ByVal Par2 As String) As String
        Dim c As Integer
        Dim i_name As Short
        Dim onmu As Integer
        Dim i As Integer
        Dim cozyazi As String
        Dim ch As String
        Dim j As Integer
        Dim ox1 As Integer, ox2 As Integer, oy1 As Integer, oy2 As Integer
        Dim altsat As Integer, altsut As Integer
        ' koycoz keeps the caller's string from before the defaults, conversion and reversals, and
        ' every blank-position test below reads it at the same position as the letter. A space
        ' there means that row's mark is never chosen. When the caller passes an empty string, Mid
        ' on koycoz returns an empty string, which never equals a space, so every position counts.
        Dim koycoz = Cozx
        Dim sekil As Integer

        ' The dynamic override runs after the skew override, so with both settings on and dinamik
        ' 1, YogAlt ends at 2.
        If SkewKullanilsin Then YogAlt = 5
        If MEMDinamikAnaliz Then
            If dinamik = 1 Then
                YogAlt = 2
            End If
        End If

        sekil = 0
        If Trim(Cozx) = "" Then
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
        End If
        ' A "~" alphabet is replaced by the same built-in 29-letter list as a blank one. sekil
        ' records this case because it changes the second reversal for GY and LY below.
        If InStr(Cozx, "~") <> 0 Then
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
            sekil = 1
        End If

        Cozx = TurkceyeCevir(Cozx)

        ch = ""
        cozyazi = ""
        ' A zero spacing would make the For step 0 and the divisor in the letter position 0, so
        ' both default to 1.
        If (SatAralik = 0) Then SatAralik = 1
        If (SutAralik = 0) Then SutAralik = 1
        ' Each code sets the scan bounds and the signs altsat and altsut. GY and LY visit rows
        ' from x2 down, and LA and LY visit columns from y2 down. Only these four codes assign the
        ' bounds and signs.
        Select Case YonuX
            Case "GA"
                altsat = 1 : ox1 = x1 : ox2 = x2
                altsut = 1 : oy1 = y1 : oy2 = y2
                ' With onmuarkami other than 1 the alphabet is reversed. For five rows and
                ' "ABCDE", the row at x1 then reads E instead of A.
                If onmuarkami = 1 Then
                Else
                    j = Len(Cozx)
                    While j >= 1
                        ch = ch & Mid(Cozx, j, 1)
                        j = j - 1
                    End While
                    Cozx = ch
                End If
            Case "GY"
                altsat = -1 : altsut = 1
                oy1 = y1 : oy2 = y2
                ox1 = x2 : ox2 = x1
                If onmuarkami = 1 Then

                Else
                    j = Len(Cozx)
                    While j >= 1
                        ch = ch & Mid(Cozx, j, 1)
                        j = j - 1
                    End While
                    Cozx = ch
                End If


                ' This second reversal applies only when the alphabet was not "~". GY therefore
                ' ends reversed when onmuarkami is 1 with a normal alphabet, or when onmuarkami is
                ' not 1 with "~"; in the other two cases the list is back in its original order.
                ' ch must be cleared first because it still holds the earlier reversal.
                If sekil = 0 Then
                    ch = ""
                    j = Len(Cozx)
                    While j >= 1
                        ch = ch & Mid(Cozx, j, 1)
                        j = j - 1
                    End While
                    Cozx = ch
                End If
            Case "LA"
                altsat = 1 : altsut = -1
                oy1 = y2 : oy2 = y1
                ox1 = x1 : ox2 = x2
                If onmuarkami = 1 Then

                Else
                    j = Len(Cozx)
                    While j >= 1
                        ch = ch & Mid(Cozx, j, 1)
                        j = j - 1
                    End While
                    Cozx = ch
                End If
            Case "LY"
                altsat = -1 : altsut = -1
                oy1 = y2 : oy2 = y1
                ox1 = x2 : ox2 = x1
                If onmuarkami = 1 Then

                Else
                    j = Len(Cozx)
                    While j >= 1
                        ch = ch & Mid(Cozx, j, 1)
                        j = j - 1
                    End While
                    Cozx = ch
                End If

                ' Same double reversal as GY, so LY and GY apply identical alphabet order rules.
                If sekil = 0 Then
                    ch = ""
                    j = Len(Cozx)
                    While j >= 1
                        ch = ch & Mid(Cozx, j, 1)
                        j = j - 1
                    End While
                    Cozx = ch
                End If
        End Select
        ' Multiplying by the signs turns the spacing into a negative For step for reversed scans.
        ' For example, x1 1, x2 5 and SatAralik 1 under GY visit rows 5, 4, 3, 2, 1. The letter
        ' position divides by the absolute value, so row 5 still maps to the fifth letter.
        SatAralik = SatAralik * altsat
        SutAralik = SutAralik * altsut
        ' esigi is the gap a new reading must exceed over the column's running best c to replace
        ' it.
        If esigi = 0 Then esigi = 1
        ' Each column j starts fresh: i_name at YogAlt, c at 0 and the filler as the answer. Only
        ' the module-level darkness totals carry from one column to the next.
        For j = oy1 To oy2 Step SutAralik
            c = 0
            i_name = YogAlt
            Dim eski As String
            If Par1 = "B" Then
                eski = Par2
            Else
                eski = Bosluk
            End If
            Dim maxyogunluk As Integer
            maxyogunluk = 0
            For i = ox1 To ox2 Step SatAralik
                ' Markings2 is row-major with 48 readings per row. Row i, column j sits at (i - 1)
                ' * 48 + j - 1; for example, row 2 column 3 is index 50.
                onmu = Markings2(j - 1 + (i - 1) * 48)

                ' maxyogunluk takes the raw reading before any threshold or clipping, so readings
                ' at or below YogAlt still count toward the dynamic totals.
                If onmu > maxyogunluk Then
                    maxyogunluk = onmu
                End If
                If (onmu > YogAlt) Then
                    If esigi = 0 Then
                        ' YogUst değeri işaretli kutu için sınır alabilir.
                        If (Koyuluk = 1) Then
                            If onmu >= YogUst Then
                                onmu = YogUst
                            End If
                        End If
                        If onmu > i_name Then
                            If Mid(koycoz, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                i_name = onmu
                                eski = Mid(Cozx, ((i - x1) / Math.Abs(SatAralik)) + 1, 1)
                            End If
                        ElseIf (onmu = i_name) Then
                            If Mid(koycoz, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                eski = Hatali
                            End If
                        End If

                    Else
                        ' Only readings above both YogAlt and i_name compete. A reading over
                        ' YogUst is clipped to YogUst and raises i_name to YogUst, so from then on
                        ' this column considers only readings above YogUst.
                        If onmu > i_name Then
                            If onmu > YogUst Then
                                onmu = YogUst
                                i_name = YogUst
                                ' A lighter best below YogUst is dropped so the saturated mark
                                ' takes over. With YogUst 15 and an earlier best c of 8, c resets
                                ' to 0, the gap of 15 is not under 2, and the clipped row's letter
                                ' replaces the earlier one.
                                If (c > 0 And c < YogUst) Then
                                    c = 0
                                End If
                                ' A second saturated row finds c already at YogUst, a gap of 0,
                                ' and marks the column Hatali.
                                If Math.Abs(onmu - c) < 2 Then
                                    If onmu >= c Then
                                        c = onmu
                                    End If
                                    If Mid(koycoz, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                        eski = Hatali
                                    End If

                                Else
                                    If (onmu >= c) Then
                                        c = onmu
                                    End If
                                    If Mid(koycoz, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                        eski = Mid(Cozx, ((i - x1) / Math.Abs(SatAralik)) + 1, 1)
                                    End If
                                End If
                            Else
                                ' For unsaturated readings the gap to c decides. A rise of more
                                ' than esigi takes the row's letter and becomes the new c. A drop
                                ' of more than esigi changes nothing. Example: YogAlt 3, esigi 2
                                ' and readings 8 then 12 give the second row's letter, while 8
                                ' then 9 give Hatali.
                                If Math.Abs(onmu - c) > esigi Then
                                    If (onmu >= c) Then
                                        c = onmu
                                        If Mid(koycoz, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                            eski = Mid(Cozx, ((i - x1) / Math.Abs(SatAralik)) + 1, 1)
                                        End If
                                    End If
                                ElseIf Math.Abs(onmu - c) = esigi Then
                                    ' A gap of exactly esigi is accepted only for the column's
                                    ' first mark, when c is still 0. Any later mark at that gap is
                                    ' treated as ambiguous.
                                    If (c = 0) Then
                                        If (onmu >= c) Then
                                            c = onmu
                                            If Mid(koycoz, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                                eski = Mid(Cozx, ((i - x1) / Math.Abs(SatAralik)) + 1, 1)
                                            End If
                                        End If
                                    Else
                                        If (onmu >= c) Then
                                            c = onmu
                                        End If
                                        If Mid(koycoz, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                            eski = Hatali
                                        End If
                                    End If
                                Else
                                    ' A gap smaller than esigi marks the column Hatali and still
                                    ' raises c when higher. A later reading must then clear esigi
                                    ' over that higher value to restore a letter.
                                    If (onmu >= c) Then
                                        c = onmu
                                    End If
                                    If Mid(koycoz, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                        eski = Hatali
                                    End If

                                End If
                            End If

                        End If
                    End If
                End If
            Next i
            ' One value is appended per column, whether the filler, a letter or Hatali, so the
            ' string follows the column scan order.
            cozyazi = cozyazi & eski
            ' koyuluksayaci and koyuluktoplami are module-level and grow across calls; nothing in
            ' this module resets them.
            If dinamik = 1 Then
                If maxyogunluk > 0 Then
                    koyuluksayaci = koyuluksayaci + 1 ' dinamik formülde kullanılacak
                    koyuluktoplami = koyuluktoplami + maxyogunluk
                End If
            End If
        Next j
        YUSBDikCoz2 = cozyazi
    End Function


    ''' <summary>
    ''' Multi-answer form of YUSBDikCoz2. Every bubble in a column adds a character: its letter
    ''' if it is dark, the filler if not. All marks are kept and Hatali is never produced.
    ''' </summary>
    Function YUSBDikCozCoklu2(ByVal x1 As Short, ByVal x2 As Short, ByVal y1 As Short, ByVal y2 As Short, ByVal YogAlt As Short, ByVal YogUst As Short, ByVal Cozx As String, ByVal YonuX As String, ByVal SatAralik As Short, ByVal SutAralik As Short, ByVal dinamik As Integer, ByVal Par1 As String, ByVal Par2 As String) As String
        Dim onmu As Integer
        Dim i As Integer
        Dim i_name As Short
        Dim cozyazi As String
        Dim ch As String
        Dim j As Integer
        Dim ox1 As Integer, ox2 As Integer, oy1 As Integer, oy2 As Integer
        Dim altsat As Integer, altsut As Integer
        Dim sozcuk As String
        Dim sekil As Integer

        ' The skew and dynamic overrides fix YogAlt at 5 or 2 before anything else reads it, as in
        ' YUSBDikCoz2.
        If SkewKullanilsin Then YogAlt = 5
        If MEMDinamikAnaliz Then
            If dinamik = 1 Then
                YogAlt = 2
            End If
        End If

        ' The blank-position test reads koycoz, the caller's string from before defaults,
        ' conversion and reversal.
        Dim koycoz = Cozx
        sekil = 0
        If Trim(Cozx) = "" Then
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
        End If
        If InStr(Cozx, "~") <> 0 Then
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
            sekil = 1
        End If

        Cozx = TurkceyeCevir(Cozx)

        ch = ""
        sozcuk = ""
        If (SatAralik = 0) Then SatAralik = 1
        If (SutAralik = 0) Then SutAralik = 1
        ' Here GY, LA and LY always reverse the alphabet once and GA never does. Neither
        ' onmuarkami nor the "~" case affects the order.
        Select Case YonuX
            Case "GA"
                altsat = 1 : ox1 = x1 : ox2 = x2
                altsut = 1 : oy1 = y1 : oy2 = y2
            Case "GY"
                altsat = -1 : altsut = 1
                oy1 = y1 : oy2 = y2
                ox1 = x2 : ox2 = x1
                j = Len(Cozx)
                While j >= 1
                    ch = ch & Mid(Cozx, j, 1)
                    j = j - 1
                End While
                Cozx = ch
            Case "LA"
                altsat = 1 : altsut = -1
                oy1 = y2 : oy2 = y1
                ox1 = x1 : ox2 = x2
                j = Len(Cozx)
                While j >= 1
                    ch = ch & Mid(Cozx, j, 1)
                    j = j - 1
                End While
                Cozx = ch
            Case "LY"
                altsat = -1 : altsut = -1
                oy1 = y2 : oy2 = y1
                ox1 = x2 : ox2 = x1
                j = Len(Cozx)
                While j >= 1
                    ch = ch & Mid(Cozx, j, 1)
                    j = j - 1
                End While
                Cozx = ch
        End Select
        SatAralik = SatAralik * altsat
        SutAralik = SutAralik * altsut
        ' Each column builds its own cozyazi with one character per visited row that adds one, and
        ' the columns are joined in scan order.
        For j = oy1 To oy2 Step SutAralik
            cozyazi = ""
            i_name = YogAlt
            Dim maxyogunluk As Integer
            maxyogunluk = 0

            For i = ox1 To ox2 Step SatAralik

                onmu = Markings2(j - 1 + (i - 1) * 48)

                If onmu > maxyogunluk Then
                    maxyogunluk = onmu
                End If
                ' Readings at or below YogAlt add the filler, so light rows keep their place in
                ' the column's string.
                If onmu > YogAlt Then
                    If Koyuluk = 1 Then
                        If onmu >= YogUst Then
                            onmu = YogUst
                        End If
                    End If
                    ' i_name stays at YogAlt, so this test fails only when clipping to YogUst
                    ' brings the reading to YogAlt or below. That bubble then adds nothing and the
                    ' string is one character shorter. Example: YogAlt 5, YogUst 4, Koyuluk 1 and
                    ' a reading of 9 clip to 4.
                    If onmu > i_name Then
                        If Mid(koycoz, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                            cozyazi = cozyazi & Mid(Cozx, ((i - x1) / Math.Abs(SatAralik)) + 1, 1)
                        Else
                            If Par1 = "B" Then
                                cozyazi = cozyazi & Par2
                            Else
                                cozyazi = cozyazi & Bosluk
                            End If
                        End If
                    End If
                Else
                    If Par1 = "B" Then
                        cozyazi = cozyazi & Par2
                    Else
                        cozyazi = cozyazi & Bosluk
                    End If
                End If
            Next
            sozcuk = sozcuk & cozyazi
            If dinamik = 1 Then
                If maxyogunluk > 0 Then
                    koyuluksayaci = koyuluksayaci + 1 ' dinamik formülde kullanılacak
                    koyuluktoplami = koyuluktoplami + maxyogunluk
                End If
            End If
        Next
        YUSBDikCozCoklu2 = sozcuk
    End Function


    ''' <summary>
    ''' Row counterpart of YUSBDikCoz2. It returns one value per row j, choosing among columns i,
    ''' with the letter at position (i - y1) / |SutAralik| + 1. The gap and saturation rules
    ''' otherwise follow the column decoder.
    ''' </summary>
    Function YUSBYanCoz2(ByVal x1 As Short, ByVal x2 As Short, ByVal y1 As Short, ByVal y2 As Short, ByVal YogAlt As Integer, ByVal YogUst As Integer, ByVal Cozx As String, ByVal YonuX As String, ByVal SatAralik As Integer, ByVal SutAralik As Integer, ByVal dinamik As Integer, ByVal esigi As Integer, ByVal onmuarkami As Integer, ByVal Par1 As String, ByVal Par2 As String) As String
        Dim c As Integer
        Dim i_name As Short
        Dim see As Integer
        Dim i As Integer
        Dim ch As String
        Dim j As Integer
        Dim ox1 As Integer, ox2 As Integer, oy1 As Integer, oy2 As Integer
        Dim altsat As Integer, altsut As Integer
        Dim sozcuk As String
        Dim yok As Integer = 0
        If SkewKullanilsin Then YogAlt = 5
        If MEMDinamikAnaliz Then
            If dinamik = 1 Then
                ' The dynamic lower limit here is DinamikAlt, not the fixed 2 used by the column
                ' decoders.
                YogAlt = DinamikAlt
            End If
        End If

        If Trim(Cozx) = "" Then Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"

        ' yok marks a "~" alphabet, which changes the AL and YL reversals below.
        If InStr(Cozx, "~") <> 0 Then
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
            yok = 1
        End If

        Cozx = TurkceyeCevir(Cozx)

        ch = ""
        sozcuk = ""
        If (SatAralik = 0) Then SatAralik = 1
        If (SutAralik = 0) Then SutAralik = 1

        Select Case YonuX
            Case "AG"
                altsat = 1 : ox1 = x1 : ox2 = x2
                altsut = 1 : oy1 = y1 : oy2 = y2
                ' For AG and YG the list is reversed exactly when onmuarkami is not 1, regardless
                ' of yok.
                If onmuarkami = 1 Then

                Else
                    j = Len(Cozx)
                    While j >= 1
                        ch = ch & Mid(Cozx, j, 1)
                        j = j - 1
                    End While
                    Cozx = ch
                End If
            Case "YG"
                altsat = -1 : ox1 = x2 : ox2 = x1
                altsut = 1 : oy1 = y1 : oy2 = y2
                If onmuarkami = 1 Then

                Else
                    j = Len(Cozx)
                    While j >= 1
                        ch = ch & Mid(Cozx, j, 1)
                        j = j - 1
                    End While
                    Cozx = ch
                End If
            Case "AL"
                altsat = 1 : ox1 = x1 : ox2 = x2
                altsut = -1 : oy1 = y2 : oy2 = y1
                ' With onmuarkami 1, AL and YL reverse the list unless it came from "~". So under
                ' AL and YL a "~" alphabet and a normal one always end in opposite orders.
                If onmuarkami = 1 Then
                    If yok = 0 Then
                        j = Len(Cozx)
                        While j >= 1
                            ch = ch & Mid(Cozx, j, 1)
                            j = j - 1
                        End While
                        Cozx = ch
                    End If
                Else
                    ' The back's reversal cancels the L reversal, so only a "~" alphabet, which the
                    ' front leaves as it is, runs reversed on the back.
                    j = Len(Cozx)
                    While j >= 1
                        ch = ch & Mid(Cozx, j, 1)
                        j = j - 1
                    End While
                    If yok = 1 Then Cozx = ch
                End If
            Case "YL"
                altsat = -1 : altsut = -1
                oy1 = y2 : oy2 = y1
                ox1 = x2 : ox2 = x1
                If onmuarkami = 1 Then
                    If yok = 0 Then
                        j = Len(Cozx)
                        While j >= 1
                            ch = ch & Mid(Cozx, j, 1)
                            j = j - 1
                        End While
                        Cozx = ch
                    End If
                Else
                    j = Len(Cozx)
                    While j >= 1
                        ch = ch & Mid(Cozx, j, 1)
                        j = j - 1
                    End While
                    If yok = 1 Then Cozx = ch
                End If
        End Select
        If esigi = 0 Then esigi = 1
        SatAralik = SatAralik * altsat
        SutAralik = SutAralik * altsut

        ' The outer loop walks rows j and the inner loop walks columns i; c and i_name reset per
        ' row.
        For j = ox1 To ox2 Step SatAralik
            c = 0
            i_name = YogAlt
            Dim eski As String
            If Par1 = "B" Then
                eski = Par2
            Else
                eski = Bosluk
            End If
            ' Koyu olan kutuların sayılması için...
            Dim maxyogunluk As Integer
            maxyogunluk = 0

            For i = oy1 To oy2 Step SutAralik
                ' The same 48-wide layout as the column decoders, with the row index j scaled: (j
                ' - 1) * 48 + i - 1.
                see = Markings2(i - 1 + (j - 1) * 48)

                If see > maxyogunluk Then
                    maxyogunluk = see
                End If
                If see > YogAlt Then
                    If esigi = 0 Then
                        ' YogUst değeri işaretli kutu için sınır alabilir.
                        If Koyuluk = 1 Then
                            If see >= YogUst Then see = YogUst
                        End If
                        If see > i_name Then

                            ' Here the blank test reads Cozx, the converted and possibly reversed
                            ' list. A space therefore blocks the position it occupies after
                            ' reversal, not the caller's original position.
                            If Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1) <> " " Then
                                i_name = see
                                eski = Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1)
                            End If
                        ElseIf see = i_name Then
                            If Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1) <> " " Then
                                eski = Hatali
                            End If
                        End If
                    Else
                        If see > i_name Then
                            ' Saturation here begins at YogUst itself, so with YogUst 15 a reading
                            ' of exactly 15 already takes this path and pins i_name to 15.
                            If see >= YogUst Then
                                see = YogUst
                                i_name = YogUst
                                If (c > 0 And c < YogUst) Then
                                    c = 0
                                End If
                                ' c rises only on a strictly higher reading. A second saturated
                                ' column meets c equal to YogUst and marks the row Hatali.
                                If Math.Abs(see - c) < 2 Then
                                    If see > c Then
                                        c = see
                                    End If
                                    If Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1) <> " " Then
                                        eski = Hatali
                                    End If
                                Else
                                    If see > c Then
                                        c = see
                                    End If
                                    If Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1) <> " " Then
                                        eski = Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1)
                                    End If
                                End If
                            Else
                                ' Same gap rules as the column decoder: more than esigi upward
                                ' takes the letter, exactly esigi only for the first mark, and
                                ' less gives Hatali.
                                If Math.Abs(see - c) > esigi Then
                                    If see >= c Then
                                        c = see
                                        If Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1) <> " " Then
                                            eski = Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1)
                                        End If
                                    End If
                                ElseIf Math.Abs(see - c) = esigi Then
                                    If (c = 0) Then
                                        If see >= c Then
                                            c = see
                                            If Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1) <> " " Then
                                                eski = Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1)
                                            End If
                                        End If
                                    Else
                                        If see >= c Then
                                            c = see
                                        End If
                                        If Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1) <> " " Then
                                            eski = Hatali
                                        End If
                                    End If
                                Else
                                    If see >= c Then
                                        c = see

                                    End If
                                    If Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1) <> " " Then
                                        eski = Hatali
                                    End If
                                End If


                            End If

                        End If

                    End If

                End If
            Next i
            If dinamik = 1 Then
                If maxyogunluk > 0 Then
                    koyuluksayaci = koyuluksayaci + 1 ' dinamik formülde kullanılacak
                    koyuluktoplami = koyuluktoplami + maxyogunluk
                End If
            End If
            ' One value per row, so the result has as many characters as rows visited, given
            ' one-character fillers.
            sozcuk = sozcuk & eski
        Next j
        YUSBYanCoz2 = sozcuk
    End Function

    ''' <summary>
    ''' Returns one character for the whole rectangle. Bubbles are numbered row by row, with p2
    ''' bubbles per row. The darkest acceptable bubble's character wins, Hatali marks a tie or near
    ''' tie, and the filler stays when nothing qualifies.
    ''' </summary>
    Function YUSB_Kutu_Coz2(ByVal x1 As Short, ByVal x2 As Short, ByVal y1 As Short, ByVal y2 As Short, ByVal YogAlt As Integer, ByVal YogUst As Integer, ByVal Cozx As String, ByVal YonuX As String, ByVal SatAralik As Integer, ByVal SutAralik As Integer, ByVal dinamik As Integer, ByVal esigi As Integer, ByVal Par1 As String, ByVal Par2 As String) As String
        Dim i As Integer
        Dim p1 As Integer
        Dim p2 As Integer
        Dim p3 As Integer
        Dim miktar As Integer
        Dim miktarsut As Integer
        Dim koycoz As String
        Dim j As Integer
        Dim AltLimit As Short
        Dim maxyogunluk As Integer
        Dim kutuekle As String
        Dim OncekiMiktar As Integer
        OncekiMiktar = 0
        If SkewKullanilsin Then YogAlt = 5
        If MEMDinamikAnaliz Then
            If dinamik = 1 Then
                YogAlt = DinamikAlt
            End If
        End If

        ' koycoz is the caller's string before defaults and conversion. When it is "~", the blank
        ' test looks at the characters of that string, not the long list.
        koycoz = Cozx
        ' A blank list defaults to five letters, enough for a single row or column of five
        ' bubbles; larger grids with a blank list find no character past position 5.
        If Trim(Cozx) = "" Then Cozx = "ABCDE"


        If InStr(Cozx, "~") <> 0 Then
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZabcçdefgğhıijklmnoöprsştuüvyz1234567890!'#+%&/()=-_"
        End If

        Cozx = TurkceyeCevir(Cozx)

        ' UstLimit is module-level, so this call leaves YogUst in it for any later code that reads
        ' it.
        UstLimit = YogUst
        j = x1
        AltLimit = YogAlt
        ' kutuekle is the single answer slot. It starts as the filler and each qualifying bubble
        ' overwrites it, so the last assignment in scan order wins.
        If Par1 = "B" Then
            kutuekle = Par2
        Else
            kutuekle = Bosluk
        End If
        ' j steps by SatAralik. SutAralik must be positive and nonzero, because it is the For step
        ' and a divisor, and this decoder sets no default for it.
        While j <= x2
            maxyogunluk = 0
            For i = y1 To y2 Step SutAralik
                p1 = Markings2(i - 1 + (j - 1) * 48)
                If p1 > maxyogunluk Then
                    maxyogunluk = p1
                End If
                If esigi = 0 Then
                    If Koyuluk = 1 Then
                        If p1 >= UstLimit Then p1 = UstLimit
                    End If
                End If

                ' The bubble number is row offset times bubbles per row plus column offset, plus
                ' one. With x1 2, x2 3, y1 1, y2 5 and both spacings 1, bubble row 3 column 4
                ' gives p2 5, p3 1, miktarsut 3, miktar 9.
                p2 = ((y2 - y1) / SutAralik) + 1
                p3 = (j - x1) / SatAralik
                miktarsut = (i - y1) / SutAralik
                miktar = (p3 * p2) + miktarsut + 1
                ' CutoffLevel, a module-level value not set in this function, is the first gate.
                ' AltLimit, starting at YogAlt, is the second.
                If p1 > CutoffLevel Then
                    If esigi = 0 Then
                        ' With esigi 0, AltLimit climbs to the best reading so far, and an equal
                        ' later reading marks Hatali. For AltLimit 3 and readings 7, 5, 7, the
                        ' first 7 wins, 5 is ignored and the second 7 gives Hatali. A later 9
                        ' would replace Hatali with its own character.
                        If p1 > AltLimit Then
                            If Mid(koycoz, miktar, 1) <> " " Then
                                AltLimit = p1
                                kutuekle = Mid(Cozx, miktar, 1)
                            End If
                        ElseIf p1 = AltLimit Then
                            ' The tie is only flagged when the tying bubble's position is not a
                            ' space, so a blank position can never cause Hatali.
                            If Mid(koycoz, miktar, 1) <> " " Then
                                kutuekle = Hatali
                            End If
                        End If
                    Else
                        ' With esigi set, AltLimit stays at YogAlt and OncekiMiktar holds the
                        ' highest reading above it so far. A reading more than esigi away from
                        ' that takes the slot, and a closer one marks Hatali. With esigi 2,
                        ' readings 9 then 10 give Hatali, while 9 then 14 give the 14's character.
                        If p1 > AltLimit Then
                            If Math.Abs(p1 - OncekiMiktar) > esigi Then
                                If Mid(koycoz, miktar, 1) <> " " Then
                                    kutuekle = Mid(Cozx, miktar, 1)
                                End If
                                If p1 >= OncekiMiktar Then
                                    OncekiMiktar = p1
                                End If
                            Else
                                If p1 >= OncekiMiktar Then
                                    OncekiMiktar = p1
                                End If
                                If Mid(koycoz, miktar, 1) <> " " Then
                                    kutuekle = Hatali
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            ' The While loop ends only by j passing x2, so SatAralik must be positive.
            j = j + SatAralik
            If dinamik = 1 Then
                If maxyogunluk > 0 Then
                    koyuluksayaci = koyuluksayaci + 1 ' dinamik formülde kullanılacak
                    koyuluktoplami = koyuluktoplami + maxyogunluk
                End If
            End If
        End While
        ' The result is whatever the last qualifying bubble left in kutuekle.
        YUSB_Kutu_Coz2 = kutuekle
    End Function


    ''' <summary>
    ''' Multi-answer box decoder over the same row-by-row bubble numbering as YUSB_Kutu_Coz2. Every
    ''' bubble above CutoffLevel appends its character or the filler. Bubbles at or below
    ''' CutoffLevel append nothing, so the result can be shorter than the bubble count.
    ''' </summary>
    Function YUSB_Kutu_Coz_Coklu2(ByVal x1 As Short, ByVal x2 As Short, ByVal y1 As Short, ByVal y2 As Short, ByVal YogAlt As Integer, ByVal YogUst As Integer, ByVal Cozx As String, ByVal YonuX As String, ByVal SatAralik As Integer, ByVal SutAralik As Integer, ByVal dinamik As Integer, ByVal esigi As Integer, ByVal Par1 As String, ByVal Par2 As String) As String
        Dim i As Integer
        Dim p1 As Integer
        Dim p2 As Integer
        Dim p3 As Integer
        Dim miktar As Integer
        Dim miktarsut As Integer
        Dim koycoz As String
        Dim j As Integer
        Dim AltLimit As Short
        Dim maxyogunluk As Integer
        Dim kutuekleme As String
        Dim OncekiMiktar As Integer
        OncekiMiktar = 0
        If SkewKullanilsin Then YogAlt = 5
        If MEMDinamikAnaliz Then
            If dinamik = 1 Then
                YogAlt = DinamikAlt
            End If
        End If

        koycoz = Cozx
        If Trim(Cozx) = "" Then Cozx = "ABCDE"

        If InStr(Cozx, "~") <> 0 Then
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZabcçdefgğhıijklmnoöprsştuüvyz1234567890!'#+%&/()=-_"
        End If

        Cozx = TurkceyeCevir(Cozx)

        UstLimit = YogUst
        j = x1
        AltLimit = YogAlt
        ' The result starts empty and only grows; no Hatali value is ever appended here.
        kutuekleme = ""
        While j <= x2
            maxyogunluk = 0
            For i = y1 To y2 Step SutAralik
                p1 = Markings2(i - 1 + (j - 1) * 48)
                If p1 > maxyogunluk Then
                    maxyogunluk = p1
                End If
                If esigi = 0 Then
                    If Koyuluk = 1 Then
                        If p1 >= UstLimit Then p1 = UstLimit
                    End If
                End If
                p2 = ((y2 - y1) / SutAralik) + 1
                p3 = (j - x1) / SatAralik
                miktarsut = (i - y1) / SutAralik
                miktar = (p3 * p2) + miktarsut + 1
                If p1 > CutoffLevel Then
                    If esigi = 0 Then
                        ' AltLimit never rises, so every reading above it adds its letter. Example:
                        ' AltLimit 3 with readings 5, 8, 8 gives three letters.
                        If p1 > AltLimit Then
                            ' A bubble whose position in koycoz is a space adds nothing even when
                            ' dark, shortening the result by one.
                            If Mid(koycoz, miktar, 1) <> " " Then
                                kutuekleme = kutuekleme & Mid(Cozx, miktar, 1)
                            End If
                        Else
                            If Par1 = "B" Then
                                kutuekleme = kutuekleme & Par2
                            Else
                                kutuekleme = kutuekleme & Bosluk
                            End If
                        End If
                    Else
                        If p1 > AltLimit Then
                            ' OncekiMiktar is not changed in this function, so it stays 0 and the
                            ' test compares the reading itself with esigi. With esigi 4, a reading
                            ' of 6 adds its character and a reading of 5 also does, while 4 adds
                            ' the filler.
                            If Math.Abs(p1 - OncekiMiktar) > esigi Then
                                If Mid(koycoz, miktar, 1) <> " " Then
                                    kutuekleme = kutuekleme & Mid(Cozx, miktar, 1)
                                End If
                            Else
                                If Par1 = "B" Then
                                    kutuekleme = kutuekleme & Par2
                                Else
                                    kutuekleme = kutuekleme & Bosluk
                                End If
                            End If
                        Else
                            If Par1 = "B" Then
                                kutuekleme = kutuekleme & Par2
                            Else
                                kutuekleme = kutuekleme & Bosluk
                            End If
                        End If
                    End If
                End If
            Next
            j = j + SatAralik
            If dinamik = 1 Then
                If maxyogunluk > 0 Then
                    koyuluksayaci = koyuluksayaci + 1 ' dinamik formülde kullanılacak
                    koyuluktoplami = koyuluktoplami + maxyogunluk
                End If
            End If
        End While
        YUSB_Kutu_Coz_Coklu2 = kutuekleme
    End Function
    ''' <summary>
    ''' Box decoder like YUSB_Kutu_Coz2, but with the character list regrouped. The list's rows are
    ''' taken in reverse order, and within a row columns are counted from y2 unless onmuarkami is
    ''' "2".
    ''' </summary>
    Function YUSB_Kutu_Coz_Ters2(ByVal x1 As Short, ByVal x2 As Short, ByVal y1 As Short, ByVal y2 As Short, ByVal YogAlt As Integer, ByVal YogUst As Integer, ByVal Cozx As String, ByVal YonuX As String, ByVal SatAralik As Integer, ByVal SutAralik As Integer, ByVal dinamik As Integer, ByVal esigi As Integer, ByVal onmuarkami As String, ByVal Par1 As String, ByVal Par2 As String) As String

        Dim i As Integer
        Dim p1 As Integer
        Dim p2 As Integer
        Dim p3 As Integer
        Dim miktar As Integer
        Dim miktarsut As Integer
        Dim koycoz As String
        Dim j As Integer
        Dim AltLimit As Short
        Dim maxyogunluk As Integer
        Dim kutuekle As String
        Dim ToplamSatirSayisi As Integer
        Dim YerinkiSatirNo As Integer
        Dim OncekiMiktar As Integer
        OncekiMiktar = 0
        If SkewKullanilsin Then YogAlt = 5
        If MEMDinamikAnaliz Then
            If dinamik = 1 Then
                YogAlt = DinamikAlt
            End If
        End If

        ' Defaults and the "~" list are applied before the regrouping, so they are regrouped too.
        If Trim(Cozx) = "" Then Cozx = "ABCDE"
        If InStr(Cozx, "~") <> 0 Then
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZabcçdefgğhıijklmnoöprsştuüvyz1234567890!'#+%&/()=-_"
        End If
        Cozx = TurkceyeCevir(Cozx)
        koycoz = Cozx

        ' SatSayısı counts rows from x1 to x2 inclusive, without regard to SatAralik. x2 must be
        ' at least x1 for the row count to be positive.
        Dim SatSayısı As Integer = x2 - x1 + 1

        ' ToplamSatirSayisi is the number of characters per row. The division is in floating point
        ' and the Integer assignment rounds, so 10 characters over 2 rows give 5, and 7 over 2
        ' give 4 (3.5 rounds to even).
        ToplamSatirSayisi = Len(Cozx) / SatSayısı

        YerinkiSatirNo = 1

        ' The array has SatSayısı + 1 slots. Slot 0 is left empty and rows fill 1 to SatSayısı.
        Dim SatirlarDizisi() As String = New String(SatSayısı) {}

        Dim ikisat As Integer
        For ikisat = 1 To SatSayısı
            SatirlarDizisi(ikisat) = Mid(Cozx, YerinkiSatirNo, ToplamSatirSayisi)
            YerinkiSatirNo = YerinkiSatirNo + ToplamSatirSayisi
        Next
        Cozx = ""
        ' Rows are rejoined from last to first. For example, "ABCDEFGHIJ" over 2 rows becomes
        ' "FGHIJABCDE".
        For ikisat = SatSayısı To 1 Step -1
            Cozx = Cozx & SatirlarDizisi(ikisat)
        Next
        UstLimit = YogUst
        j = x1
        AltLimit = YogAlt
        ' CutoffLevel is module-level, so setting it to AltLimit here changes the gate for every
        ' later decoder that reads it. In this call it makes the first gate equal the starting
        ' AltLimit.
        CutoffLevel = AltLimit

        If Par1 = "B" Then
            kutuekle = Par2
        Else
            kutuekle = Bosluk
        End If

        ' The blank test uses the regrouped list, so a space moves with its character to the new
        ' position.
        koycoz = Cozx
        While j <= x2
            maxyogunluk = 0
            For i = y1 To y2 Step SutAralik
                p1 = Markings2(i - 1 + (j - 1) * 48)

                If p1 > maxyogunluk Then
                    maxyogunluk = p1
                End If
                If esigi = 0 Then
                    If Koyuluk = 1 Then
                        If p1 >= UstLimit Then p1 = UstLimit
                    End If
                End If


                p2 = ((y2 - y1) / SutAralik) + 1
                p3 = (j - x1) / SatAralik
                ' onmuarkami "2" counts columns from y1, and any other value counts them from y2.
                ' With y1 1, y2 5 and i 2, the column offset is 1 or 3.
                If onmuarkami = "2" Then
                    miktarsut = (i - y1) / SutAralik
                Else
                    miktarsut = (y2 - i) / SutAralik

                End If
                miktar = (p3 * p2) + miktarsut + 1
                If p1 > CutoffLevel Then
                    If esigi = 0 Then
                        ' From here the choice follows YUSB_Kutu_Coz2: a rising AltLimit when
                        ' esigi is 0, and the OncekiMiktar gap test otherwise.
                        If p1 > AltLimit Then
                            If Mid(koycoz, miktar, 1) <> " " Then
                                AltLimit = p1
                                kutuekle = Mid(Cozx, miktar, 1)
                            End If
                        ElseIf p1 = AltLimit Then
                            If Mid(koycoz, miktar, 1) <> " " Then
                                kutuekle = Hatali
                            End If
                        End If
                    Else
                        If p1 > AltLimit Then
                            If Math.Abs(p1 - OncekiMiktar) > esigi Then
                                If Mid(koycoz, miktar, 1) <> " " Then
                                    kutuekle = Mid(Cozx, miktar, 1)
                                End If
                                If p1 >= OncekiMiktar Then
                                    OncekiMiktar = p1
                                End If
                            Else
                                If p1 >= OncekiMiktar Then
                                    OncekiMiktar = p1
                                End If
                                If Mid(koycoz, miktar, 1) <> " " Then
                                    kutuekle = Hatali
                                End If
                            End If
                        End If

                    End If
                End If

            Next
            j = j + SatAralik

            If dinamik = 1 Then
                If maxyogunluk > 0 Then
                    koyuluksayaci = koyuluksayaci + 1 ' dinamik formülde kullanılacak
                    koyuluktoplami = koyuluktoplami + maxyogunluk
                End If
            End If
        End While
        YUSB_Kutu_Coz_Ters2 = kutuekle
    End Function

    ''' <summary>
    ''' Row form of YUSBDikCozCoklu2. Every visited column of each row adds its letter or the
    ''' filler, and the rows are joined in scan order.
    ''' </summary>
    Function YUSBYanCozCoklu2(ByVal x1 As Short, ByVal x2 As Short, ByVal y1 As Short, ByVal y2 As Short, ByVal YogAlt As Integer,
                              ByVal YogUst As Integer, ByVal Cozx As String, ByVal YonuX As String,
                              ByVal SatAralik As Integer, ByVal SutAralik As Integer, ByVal dinamik As Integer, ByVal Par1 As String, ByVal Par2 As String) As String
        Dim ox1 As Integer, ox2 As Integer, oy1 As Integer, oy2 As Integer
        Dim altsat As Integer, altsut As Integer
        Dim onmu As Integer
        Dim i As Integer
        Dim i_name As Short
        Dim cozyazi As String
        Dim ch As String
        Dim j As Integer
        Dim sozcuk As String
        Dim sekil As Integer
        If SkewKullanilsin Then YogAlt = 5
        If MEMDinamikAnaliz Then
            If dinamik = 1 Then
                YogAlt = 2
            End If
        End If
        If Trim(Cozx) = "" Then Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
        sekil = 0
        If InStr(Cozx, "~") <> 0 Then
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
            sekil = 1
        End If
        Cozx = TurkceyeCevir(Cozx)
        ch = ""
        sozcuk = ""
        If (SatAralik = 0) Then SatAralik = 1
        If (SutAralik = 0) Then SutAralik = 1
        ' Only AL and YL reverse the list, and only when it did not come from "~"; AG and YG keep
        ' it as given.
        Select Case YonuX
            Case "AG"
                altsat = 1 : ox1 = x1 : ox2 = x2
                altsut = 1 : oy1 = y1 : oy2 = y2
            Case "YG"
                altsat = -1 : altsut = 1
                oy1 = y1 : oy2 = y2
                ox1 = x2 : ox2 = x1
            Case "AL"
                altsat = 1 : altsut = -1
                oy1 = y2 : oy2 = y1
                ox1 = x1 : ox2 = x2
                If sekil = 0 Then
                    j = Len(Cozx)
                    While j >= 1
                        ch = ch & Mid(Cozx, j, 1)
                        j = j - 1
                    End While
                    Cozx = ch
                End If
            Case "YL"
                altsat = -1 : altsut = -1
                oy1 = y2 : oy2 = y1
                ox1 = x2 : ox2 = x1
                If sekil = 0 Then
                    j = Len(Cozx)
                    While j >= 1
                        ch = ch & Mid(Cozx, j, 1)
                        j = j - 1
                    End While
                    Cozx = ch
                End If
        End Select
        SatAralik = SatAralik * altsat
        SutAralik = SutAralik * altsut

        ' i_name resets to YogAlt per row and never rises, so only clipping to YogUst can keep a
        ' dark bubble from adding a character.
        For j = ox1 To ox2 Step SatAralik
            i_name = YogAlt
            cozyazi = ""
            Dim maxyogunluk As Integer
            maxyogunluk = 0
            For i = oy1 To oy2 Step SutAralik
                onmu = Markings2(i - 1 + (j - 1) * 48)
                If onmu > maxyogunluk Then
                    maxyogunluk = onmu
                End If
                If onmu > YogAlt Then
                    If Koyuluk = 1 Then
                        If onmu >= YogUst Then
                            onmu = YogUst
                        End If
                    End If
                    If onmu > i_name Then
                        ' The blank test reads Cozx after conversion and reversal, so a space
                        ' blocks the position it holds after reversal.
                        If Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1) <> " " Then
                            cozyazi = cozyazi & Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1)
                        Else
                            If Par1 = "B" Then
                                cozyazi = cozyazi & Par2
                            Else
                                cozyazi = cozyazi & Bosluk
                            End If
                        End If
                    End If
                Else
                    If Par1 = "B" Then
                        cozyazi = cozyazi & Par2
                    Else
                        cozyazi = cozyazi & Bosluk
                    End If
                End If
            Next
            ' The totals here are updated for every row with a nonzero reading, whatever dinamik
            ' is.
            If maxyogunluk > 0 Then
                koyuluktoplami = koyuluktoplami + maxyogunluk
                koyuluksayaci = koyuluksayaci + 1
            End If
            sozcuk = sozcuk & cozyazi
        Next

        YUSBYanCozCoklu2 = sozcuk
    End Function

    ''' <summary>
    ''' Sends a three-byte request with OMR_SendData and reads the reply with OMR_ReceiveData. It
    ''' returns the reply repacked as 80 rows of 48 readings, row-major, with values under 30 stored
    ''' as 0.
    ''' </summary>
    Function MarkGradationAl2(ByVal gelen As Integer) As Byte()
        Dim rx As Long, sx As Long
        Dim getinfo(4000) As Byte
        Dim stemp(3840) As Byte
        Dim qgelen(3) As Byte
        Dim i As Integer
        Dim j As Integer
        ' gelen selects the third request byte, and any value outside 0 to 1 is treated as 0. The
        ' third byte is therefore 48 or 49.
        If gelen < 0 Or gelen > 1 Then gelen = 0


        MarkGradationAl2 = Nothing

        Dim qlen As Integer
        qlen = 3
        ' The first two request bytes are fixed; only the third varies with gelen.
        qgelen(0) = 68
        qgelen(1) = 76
        qgelen(2) = 48 + gelen

        rx = OMR_SendData(qgelen(0), qlen)


        sx = 1
        ' A one-byte read comes first. The second read targets the same start with the count
        ' getinfo.Length, which is 4001 because the array bounds run 0 to 4000.
        rx = OMR_ReceiveData(getinfo(0), sx)

        sx = getinfo.Length 'Aldigim byte say.
        rx = OMR_ReceiveData(getinfo(0), sx)


        MarkGradationAl2 = getinfo

        ' Each source row takes 49 bytes after a 6-byte lead, and only the first 48 bytes of each
        ' row are copied. Row 1 column 0 copies getinfo(55) to stemp(48). The last cell, row 79
        ' column 47, reads getinfo(3924), within the buffer.
        For j = 0 To 47
            For i = 0 To 79
                stemp(i * 48 + j) = getinfo(i * 49 + 6 + j)
                ' Values under 30 are stored as 0; values of 30 and above are copied unchanged.
                If getinfo(i * 49 + 6 + j) < 30 Then
                    stemp(i * 48 + j) = 0
                End If
            Next


        Next

        ' stemp has 3841 slots. Indices 0 to 3839 are filled and the last slot stays 0.
        MarkGradationAl2 = stemp

    End Function


    ''' <summary>
    ''' Column decoder like YUSBDikCoz2 on a scaled reading range. Thresholds are mapped with value
    ''' * 11 + 42 and the gap esigi is multiplied by 10. Rows are MarkInfo.columns wide, the filler
    ''' is always Bosluk, and SkewKullanilsin is not read.
    ''' </summary>
    Function MYUSBDikCoz2(ByVal x1 As Short, ByVal x2 As Short, ByVal y1 As Short, ByVal y2 As Short, ByVal YogAlt As Integer, ByVal YogUst As Integer, ByVal Cozx As String, ByVal YonuX As String, ByVal SatAralik As Integer, ByVal SutAralik As Integer, ByVal dinamik As Integer, ByVal esigi As Integer) As String
        Dim c As Integer
        Dim i_name As Short
        Dim onmu As Integer
        Dim i As Integer
        Dim cozyazi As String
        Dim ch As String
        Dim j As Integer
        Dim ox1 As Integer, ox2 As Integer, oy1 As Integer, oy2 As Integer
        Dim altsat As Integer, altsut As Integer
        Dim koycoz = Cozx

        ' Caller thresholds are mapped onto the reading scale. For example, YogAlt 3 becomes 75
        ' and YogUst 15 becomes 207.
        YogAlt = YogAlt * 11 + 42
        YogUst = YogUst * 11 + 42
        If MEMDinamikAnaliz Then
            If dinamik = 1 Then
                ' The dynamic lower limit uses an offset of 36 instead of 42, so DinamikAlt 2
                ' gives 58.
                YogAlt = (DinamikAlt * 11) + 36
            End If
        End If

        Dim sekil As Integer
        sekil = 0
        If Trim(Cozx) = "" Then
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
        End If
        If InStr(Cozx, "~") <> 0 Then
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
            sekil = 1
        End If

        Cozx = TurkceyeCevir(Cozx)

        ch = ""
        cozyazi = ""
        If (SatAralik = 0) Then SatAralik = 1
        If (SutAralik = 0) Then SutAralik = 1
        ' Only GY and LY reverse the list, and only when it did not come from "~"; GA and LA keep
        ' it as given.
        Select Case YonuX
            Case "GA"
                altsat = 1 : ox1 = x1 : ox2 = x2
                altsut = 1 : oy1 = y1 : oy2 = y2
            Case "GY"
                altsat = -1 : altsut = 1
                oy1 = y1 : oy2 = y2
                ox1 = x2 : ox2 = x1
                If sekil = 0 Then
                    j = Len(Cozx)
                    While j >= 1
                        ch = ch & Mid(Cozx, j, 1)
                        j = j - 1
                    End While
                    Cozx = ch
                End If
            Case "LA"
                altsat = 1 : altsut = -1
                oy1 = y2 : oy2 = y1
                ox1 = x1 : ox2 = x2
            Case "LY"
                altsat = -1 : altsut = -1
                oy1 = y2 : oy2 = y1
                ox1 = x2 : ox2 = x1
                If sekil = 0 Then
                    j = Len(Cozx)
                    While j >= 1
                        ch = ch & Mid(Cozx, j, 1)
                        j = j - 1
                    End While
                    Cozx = ch
                End If
        End Select
        SatAralik = SatAralik * altsat
        SutAralik = SutAralik * altsut
        ' The gap is scaled like the thresholds: esigi 2 becomes 20, and 0 becomes 1.
        esigi = esigi * 10

        If esigi = 0 Then esigi = 1
        For j = oy1 To oy2 Step SutAralik
            c = 0
            i_name = YogAlt
            Dim eski As String
            ' The starting answer is always Bosluk; this decoder has no Par1 or Par2 filler
            ' choice.
            eski = Bosluk
            Dim maxyogunluk As Integer
            maxyogunluk = 0
            For i = ox1 To ox2 Step SatAralik
                ' The row stride is MarkInfo.columns instead of 48, so the row-major layout
                ' follows its value.
                onmu = Markings2(j - 1 + (i - 1) * MarkInfo.columns)

                If onmu > maxyogunluk Then
                    maxyogunluk = onmu
                End If
                If (onmu > YogAlt) Then
                    If esigi = 0 Then
                        ' YogUst değeri işaretli kutu için sınır alabilir.
                        If (Koyuluk = 1) Then
                            If onmu >= YogUst Then
                                onmu = YogUst
                            End If
                        End If
                        If onmu > i_name Then
                            If Mid(koycoz, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                i_name = onmu
                                eski = Mid(Cozx, ((i - x1) / Math.Abs(SatAralik)) + 1, 1)
                            End If
                        ElseIf (onmu = i_name) Then
                            If Mid(koycoz, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                eski = Hatali
                            End If
                        End If

                    Else
                        ' The same saturation and gap rules as YUSBDikCoz2 apply, on scaled
                        ' values. With YogAlt 75, YogUst 207 and esigi 20, readings 100 then 115
                        ' give Hatali, while 100 then 130 give the second row's letter.
                        If onmu > i_name Then
                            If onmu > YogUst Then
                                onmu = YogUst
                                i_name = YogUst
                                If (c > 0 And c < YogUst) Then
                                    c = 0
                                End If
                                If Math.Abs(onmu - c) < 2 Then
                                    If onmu >= c Then
                                        c = onmu
                                    End If
                                    If Mid(koycoz, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                        eski = Hatali
                                    End If

                                Else
                                    If (onmu >= c) Then
                                        c = onmu
                                    End If
                                    If Mid(koycoz, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                        eski = Mid(Cozx, ((i - x1) / Math.Abs(SatAralik)) + 1, 1)
                                    End If
                                End If
                            Else
                                ' A rise of more than esigi above c takes the letter. A gap of
                                ' exactly esigi is accepted only while c is 0, and a smaller gap
                                ' gives Hatali.
                                If Math.Abs(onmu - c) > esigi Then
                                    If (onmu >= c) Then
                                        c = onmu
                                        If Mid(koycoz, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                            eski = Mid(Cozx, ((i - x1) / Math.Abs(SatAralik)) + 1, 1)
                                        End If
                                    End If
                                ElseIf Math.Abs(onmu - c) = esigi Then
                                    If (c = 0) Then
                                        If (onmu >= c) Then
                                            c = onmu
                                            If Mid(koycoz, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                                eski = Mid(Cozx, ((i - x1) / Math.Abs(SatAralik)) + 1, 1)
                                            End If
                                        End If
                                    Else
                                        If (onmu >= c) Then
                                            c = onmu
                                        End If
                                        If Mid(koycoz, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                            eski = Hatali
                                        End If
                                    End If
                                Else
                                    If (onmu >= c) Then
                                        c = onmu
                                    End If
                                    If Mid(koycoz, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                                        eski = Hatali
                                    End If

                                End If
                            End If

                        End If
                    End If
                End If
            Next i
            ' One value per column, joined in column scan order.
            cozyazi = cozyazi & eski
            If dinamik = 1 Then
                If maxyogunluk > 0 Then
                    koyuluksayaci = koyuluksayaci + 1 ' dinamik formülde kullanılacak
                    koyuluktoplami = koyuluktoplami + maxyogunluk
                End If
            End If
        Next j

        MYUSBDikCoz2 = cozyazi

    End Function


    ''' <summary>
    ''' Same as YUSBDikCozCoklu2 except for the MarkInfo.columns row width and a filler that is
    ''' always Bosluk. YogAlt and YogUst are used as given, not scaled.
    ''' </summary>
    Function MYUSBDikCozCoklu2(ByVal x1 As Short, ByVal x2 As Short, ByVal y1 As Short, ByVal y2 As Short, ByVal YogAlt As Short, ByVal YogUst As Short, ByVal Cozx As String, ByVal YonuX As String, ByVal SatAralik As Short, ByVal SutAralik As Short, ByVal dinamik As Integer) As String

        Dim onmu As Integer
        Dim i As Integer
        Dim i_name As Short
        Dim cozyazi As String
        Dim ch As String
        Dim j As Integer
        Dim ox1 As Integer, ox2 As Integer, oy1 As Integer, oy2 As Integer
        Dim altsat As Integer, altsut As Integer
        Dim sozcuk As String
        Dim sekil As Integer

        ' Thresholds stay on the caller's scale here, and the skew and dynamic overrides set 5 and
        ' 2 exactly as in YUSBDikCozCoklu2.
        If SkewKullanilsin Then YogAlt = 5
        If MEMDinamikAnaliz Then
            If dinamik = 1 Then
                YogAlt = 2
            End If
        End If

        ' The blank-position test reads koycoz, the caller's string from before defaults and
        ' reversal.
        Dim koycoz = Cozx
        sekil = 0
        If Trim(Cozx) = "" Then
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
        End If
        If InStr(Cozx, "~") <> 0 Then
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
            sekil = 1
        End If

        Cozx = TurkceyeCevir(Cozx)

        ch = ""
        sozcuk = ""
        If (SatAralik = 0) Then SatAralik = 1
        If (SutAralik = 0) Then SutAralik = 1
        Select Case YonuX
            Case "GA"
                altsat = 1 : ox1 = x1 : ox2 = x2
                altsut = 1 : oy1 = y1 : oy2 = y2
            Case "GY"
                altsat = -1 : altsut = 1
                oy1 = y1 : oy2 = y2
                ox1 = x2 : ox2 = x1
                j = Len(Cozx)
                While j >= 1
                    ch = ch & Mid(Cozx, j, 1)
                    j = j - 1
                End While
                Cozx = ch
            Case "LA"
                altsat = 1 : altsut = -1
                oy1 = y2 : oy2 = y1
                ox1 = x1 : ox2 = x2
                j = Len(Cozx)
                While j >= 1
                    ch = ch & Mid(Cozx, j, 1)
                    j = j - 1
                End While
                Cozx = ch
            Case "LY"
                altsat = -1 : altsut = -1
                oy1 = y2 : oy2 = y1
                ox1 = x2 : ox2 = x1
                j = Len(Cozx)
                While j >= 1
                    ch = ch & Mid(Cozx, j, 1)
                    j = j - 1
                End While
                Cozx = ch
        End Select
        SatAralik = SatAralik * altsat
        SutAralik = SutAralik * altsut
        For j = oy1 To oy2 Step SutAralik
            cozyazi = ""
            i_name = YogAlt
            Dim maxyogunluk As Integer
            maxyogunluk = 0

            For i = ox1 To ox2 Step SatAralik

                ' The row stride is MarkInfo.columns, the only layout difference from
                ' YUSBDikCozCoklu2.
                onmu = Markings2(j - 1 + (i - 1) * MarkInfo.columns)

                If onmu > maxyogunluk Then
                    maxyogunluk = onmu
                End If
                If onmu > YogAlt Then
                    If Koyuluk = 1 Then
                        If onmu >= YogUst Then
                            onmu = YogUst
                        End If
                    End If
                    ' i_name never rises above YogAlt, so only clipping to YogUst can make this
                    ' test fail. That bubble then adds nothing.
                    If onmu > i_name Then
                        If Mid(koycoz, ((i - x1) / Math.Abs(SatAralik)) + 1, 1) <> " " Then
                            cozyazi = cozyazi & Mid(Cozx, ((i - x1) / Math.Abs(SatAralik)) + 1, 1)
                        Else

                            cozyazi = cozyazi & Bosluk

                        End If
                    End If
                Else

                    ' Light bubbles add Bosluk, so each visited row keeps its place unless the
                    ' clipping case above applies.
                    cozyazi = cozyazi & Bosluk

                End If
            Next
            sozcuk = sozcuk & cozyazi
            If dinamik = 1 Then
                If maxyogunluk > 0 Then
                    koyuluksayaci = koyuluksayaci + 1 ' dinamik formülde kullanılacak
                    koyuluktoplami = koyuluktoplami + maxyogunluk
                End If
            End If
        Next
        MYUSBDikCozCoklu2 = sozcuk
    End Function


    ''' <summary>
    ''' Row decoder on the wider scale, with the same conversion as MYUSBDikCoz2.
    ''' </summary>
    Function MYUSBYanCoz2(ByVal x1 As Short, ByVal x2 As Short, ByVal y1 As Short, ByVal y2 As Short, ByVal YogAlt As Integer, ByVal YogUst As Integer, ByVal Cozx As String, ByVal YonuX As String, ByVal SatAralik As Integer, ByVal SutAralik As Integer, ByVal dinamik As Integer, ByVal esigi As Integer) As String
        Dim c As Integer
        Dim i_name As Short
        Dim see As Integer
        Dim i As Integer
        Dim ch As String
        Dim j As Integer
        Dim ox1 As Integer, ox2 As Integer, oy1 As Integer, oy2 As Integer
        Dim altsat As Integer, altsut As Integer
        Dim sozcuk As String
        Dim yok As Integer = 0

        ' Thresholds are mapped as in MYUSBDikCoz2. For example, YogAlt 4 becomes 86 and YogUst 12
        ' becomes 174.
        YogAlt = YogAlt * 11 + 42
        YogUst = YogUst * 11 + 42

        If MEMDinamikAnaliz Then
            If dinamik = 1 Then
                ' The dynamic lower limit uses offset 36, so DinamikAlt 3 gives 69.
                YogAlt = DinamikAlt * 11 + 36
            End If
        End If

        If Trim(Cozx) = "" Then Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"

        If InStr(Cozx, "~") <> 0 Then
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
            yok = 1
        End If

        Cozx = TurkceyeCevir(Cozx)

        ch = ""
        sozcuk = ""
        If (SatAralik = 0) Then SatAralik = 1
        If (SutAralik = 0) Then SutAralik = 1

        ' Only AL and YL reverse the list, and only when it did not come from "~". onmuarkami
        ' plays no part in this decoder.
        Select Case YonuX
            Case "AG"
                altsat = 1 : ox1 = x1 : ox2 = x2
                altsut = 1 : oy1 = y1 : oy2 = y2
            Case "YG"
                altsat = -1 : ox1 = x2 : ox2 = x1
                altsut = 1 : oy1 = y1 : oy2 = y2
            Case "AL"
                altsat = 1 : ox1 = x1 : ox2 = x2
                altsut = -1 : oy1 = y2 : oy2 = y1
                If yok = 0 Then
                    j = Len(Cozx)
                    While j >= 1
                        ch = ch & Mid(Cozx, j, 1)
                        j = j - 1
                    End While
                    Cozx = ch
                End If

            Case "YL"
                altsat = -1 : altsut = -1
                oy1 = y2 : oy2 = y1
                ox1 = x2 : ox2 = x1
                If yok = 0 Then
                    j = Len(Cozx)
                    While j >= 1
                        ch = ch & Mid(Cozx, j, 1)
                        j = j - 1
                    End While
                    Cozx = ch
                End If

        End Select
        ' esigi is scaled by 10, and a zero value becomes 11 instead of 1 as in MYUSBDikCoz2. For
        ' example, 2 gives 20.
        esigi = esigi * 10
        If esigi = 0 Then esigi = 11
        SatAralik = SatAralik * altsat
        SutAralik = SutAralik * altsut

        For j = ox1 To ox2 Step SatAralik
            c = 0
            i_name = YogAlt
            Dim eski As String
            ' The starting answer is always Bosluk; no filler parameter exists here.
            eski = Bosluk

            Dim maxyogunluk As Integer
            maxyogunluk = 0

            For i = oy1 To oy2 Step SutAralik
                ' Row j starts at (j - 1) * MarkInfo.columns, and column i is added to that
                ' offset.
                see = Markings2(i - 1 + (j - 1) * MarkInfo.columns)

                If see > maxyogunluk Then
                    maxyogunluk = see
                End If
                If see > YogAlt Then
                    If esigi = 0 Then
                        ' YogUst değeri işaretli kutu için sınır alabilir.
                        If Koyuluk = 1 Then
                            If see >= YogUst Then see = YogUst
                        End If
                        If see > i_name Then

                            If Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1) <> " " Then
                                i_name = see
                                eski = Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1)
                            End If
                        ElseIf see = i_name Then
                            If Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1) <> " " Then
                                eski = Hatali
                            End If
                        End If
                    Else
                        If see > i_name Then
                            ' Saturation begins at YogUst itself, as in YUSBYanCoz2. A second
                            ' saturated column then meets c equal to YogUst and gives Hatali.
                            If see >= YogUst Then
                                see = YogUst
                                i_name = YogUst
                                If (c > 0 And c < YogUst) Then
                                    c = 0
                                End If
                                If Math.Abs(see - c) < 2 Then
                                    If see > c Then
                                        c = see
                                    End If
                                    If Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1) <> " " Then
                                        eski = Hatali
                                    End If
                                Else
                                    If see > c Then
                                        c = see
                                    End If
                                    If Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1) <> " " Then
                                        eski = Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1)
                                    End If
                                End If
                            Else
                                ' Same gap rules as YUSBYanCoz2 on the scaled values. For example,
                                ' with esigi 20, readings 90 then 100 give Hatali.
                                If Math.Abs(see - c) > esigi Then
                                    If see >= c Then
                                        c = see
                                        If Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1) <> " " Then
                                            eski = Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1)
                                        End If
                                    End If
                                ElseIf Math.Abs(see - c) = esigi Then
                                    If (c = 0) Then
                                        If see >= c Then
                                            c = see
                                            If Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1) <> " " Then
                                                eski = Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1)
                                            End If
                                        End If
                                    Else
                                        If see >= c Then
                                            c = see
                                        End If
                                        If Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1) <> " " Then
                                            eski = Hatali
                                        End If
                                    End If
                                Else
                                    If see >= c Then
                                        c = see

                                    End If
                                    If Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1) <> " " Then
                                        eski = Hatali
                                    End If
                                End If


                            End If

                        End If

                    End If

                End If
            Next i
            If dinamik = 1 Then
                If maxyogunluk > 0 Then
                    koyuluksayaci = koyuluksayaci + 1 ' dinamik formülde kullanılacak
                    koyuluktoplami = koyuluktoplami + maxyogunluk
                End If
            End If
            ' One value per row, joined in row scan order.
            sozcuk = sozcuk & eski
        Next j

        MYUSBYanCoz2 = sozcuk

    End Function

    ''' <summary>
    ''' Same as YUSB_Kutu_Coz2, with MarkInfo.columns-wide rows and Bosluk as the starting answer.
    ''' Thresholds are used as given, not scaled.
    ''' </summary>
    Function MYUSB_Kutu_Coz2(ByVal x1 As Short, ByVal x2 As Short, ByVal y1 As Short, ByVal y2 As Short, ByVal YogAlt As Integer, ByVal YogUst As Integer, ByVal Cozx As String, ByVal YonuX As String, ByVal SatAralik As Integer, ByVal SutAralik As Integer, ByVal dinamik As Integer, ByVal esigi As Integer) As String
        Dim i As Integer
        Dim p1 As Integer
        Dim p2 As Integer
        Dim p3 As Integer
        Dim miktar As Integer
        Dim miktarsut As Integer
        Dim koycoz As String
        Dim j As Integer
        Dim AltLimit As Short
        Dim maxyogunluk As Integer
        Dim kutuekle As String
        Dim OncekiMiktar As Integer
        OncekiMiktar = 0

        If SkewKullanilsin Then YogAlt = 5
        If MEMDinamikAnaliz Then
            If dinamik = 1 Then
                YogAlt = DinamikAlt
            End If
        End If

        ' koycoz holds the caller's string before defaults and conversion, and the blank test
        ' reads it.
        koycoz = Cozx
        If Trim(Cozx) = "" Then Cozx = "ABCDE"


        If InStr(Cozx, "~") <> 0 Then
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZabcçdefgğhıijklmnoöprsştuüvyz1234567890!'#+%&/()=-_"
        End If

        Cozx = TurkceyeCevir(Cozx)

        ' UstLimit is module-level and keeps this YogUst after the call.
        UstLimit = YogUst
        j = x1
        AltLimit = YogAlt
        ' The answer starts as Bosluk, and each qualifying bubble overwrites it in scan order.
        kutuekle = Bosluk
        While j <= x2
            maxyogunluk = 0
            For i = y1 To y2 Step SutAralik
                p1 = Markings2(i - 1 + (j - 1) * MarkInfo.columns)
                If p1 > maxyogunluk Then
                    maxyogunluk = p1
                End If
                If esigi = 0 Then
                    If Koyuluk = 1 Then
                        If p1 >= UstLimit Then p1 = UstLimit
                    End If
                End If

                ' The bubble number counts row by row. With p2 5 bubbles per row, the third row's
                ' second column is 2 * 5 + 1 + 1 = 12.
                p2 = ((y2 - y1) / SutAralik) + 1
                p3 = (j - x1) / SatAralik
                miktarsut = (i - y1) / SutAralik
                miktar = (p3 * p2) + miktarsut + 1
                ' CutoffLevel is the first gate and AltLimit the second, as in YUSB_Kutu_Coz2;
                ' CutoffLevel is not set here.
                If p1 > CutoffLevel Then
                    If esigi = 0 Then
                        If p1 > AltLimit Then
                            If Mid(koycoz, miktar, 1) <> " " Then
                                AltLimit = p1
                                kutuekle = Mid(Cozx, miktar, 1)
                            End If
                        ElseIf p1 = AltLimit Then
                            If Mid(koycoz, miktar, 1) <> " " Then
                                kutuekle = Hatali
                            End If
                        End If
                    Else
                        ' With esigi set, a reading more than esigi away from the highest reading
                        ' so far, OncekiMiktar, takes the slot. A closer one gives Hatali.
                        If p1 > AltLimit Then
                            If Math.Abs(p1 - OncekiMiktar) > esigi Then
                                If Mid(koycoz, miktar, 1) <> " " Then
                                    kutuekle = Mid(Cozx, miktar, 1)
                                End If
                                If p1 >= OncekiMiktar Then
                                    OncekiMiktar = p1
                                End If
                            Else
                                If p1 >= OncekiMiktar Then
                                    OncekiMiktar = p1
                                End If
                                If Mid(koycoz, miktar, 1) <> " " Then
                                    kutuekle = Hatali
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            ' j advances by SatAralik, so the loop ends only when SatAralik is positive.
            j = j + SatAralik
            If dinamik = 1 Then
                If maxyogunluk > 0 Then
                    koyuluksayaci = koyuluksayaci + 1 ' dinamik formülde kullanılacak
                    koyuluktoplami = koyuluktoplami + maxyogunluk
                End If
            End If
        End While

        MYUSB_Kutu_Coz2 = kutuekle
    End Function

    ''' <summary>
    ''' Same as YUSBYanCozCoklu2, with MarkInfo.columns-wide rows and Bosluk as the only filler.
    ''' </summary>
    Function MYUSBYanCozCoklu2(ByVal x1 As Short, ByVal x2 As Short, ByVal y1 As Short, ByVal y2 As Short, ByVal YogAlt As Integer,
                               ByVal YogUst As Integer, ByVal Cozx As String, ByVal YonuX As String,
                               ByVal SatAralik As Integer, ByVal SutAralik As Integer, ByVal dinamik As Integer) As String
        Dim ox1 As Integer, ox2 As Integer, oy1 As Integer, oy2 As Integer
        Dim altsat As Integer, altsut As Integer
        Dim onmu As Integer
        Dim i As Integer
        Dim i_name As Short
        Dim cozyazi As String
        Dim ch As String
        Dim j As Integer
        Dim sozcuk As String
        Dim sekil As Integer
        If SkewKullanilsin Then YogAlt = 5
        If MEMDinamikAnaliz Then
            If dinamik = 1 Then
                YogAlt = 2
            End If
        End If
        If Trim(Cozx) = "" Then Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
        sekil = 0
        If InStr(Cozx, "~") <> 0 Then
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
            sekil = 1
        End If
        Cozx = TurkceyeCevir(Cozx)
        ch = ""
        sozcuk = ""
        If (SatAralik = 0) Then SatAralik = 1
        If (SutAralik = 0) Then SutAralik = 1
        ' Only AL and YL reverse the list, and only when it did not come from "~".
        Select Case YonuX
            Case "AG"
                altsat = 1 : ox1 = x1 : ox2 = x2
                altsut = 1 : oy1 = y1 : oy2 = y2
            Case "YG"
                altsat = -1 : altsut = 1
                oy1 = y1 : oy2 = y2
                ox1 = x2 : ox2 = x1
            Case "AL"
                altsat = 1 : altsut = -1
                oy1 = y2 : oy2 = y1
                ox1 = x1 : ox2 = x2
                If sekil = 0 Then
                    j = Len(Cozx)
                    While j >= 1
                        ch = ch & Mid(Cozx, j, 1)
                        j = j - 1
                    End While
                    Cozx = ch
                End If
            Case "YL"
                altsat = -1 : altsut = -1
                oy1 = y2 : oy2 = y1
                ox1 = x2 : ox2 = x1
                If sekil = 0 Then
                    j = Len(Cozx)
                    While j >= 1
                        ch = ch & Mid(Cozx, j, 1)
                        j = j - 1
                    End While
                    Cozx = ch
                End If
        End Select
        SatAralik = SatAralik * altsat
        SutAralik = SutAralik * altsut

        For j = ox1 To ox2 Step SatAralik
            i_name = YogAlt
            cozyazi = ""
            Dim maxyogunluk As Integer
            maxyogunluk = 0
            For i = oy1 To oy2 Step SutAralik
                ' Row j starts at (j - 1) * MarkInfo.columns, and column i is added to that
                ' offset.
                onmu = Markings2(i - 1 + (j - 1) * MarkInfo.columns)
                If onmu > maxyogunluk Then
                    maxyogunluk = onmu
                End If
                If onmu > YogAlt Then
                    If Koyuluk = 1 Then
                        If onmu >= YogUst Then
                            onmu = YogUst
                        End If
                    End If
                    ' i_name stays at YogAlt, so only clipping to YogUst can make a dark bubble
                    ' add nothing. The blank test reads Cozx after reversal.
                    If onmu > i_name Then
                        If Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1) <> " " Then
                            cozyazi = cozyazi & Mid(Cozx, ((i - y1) / Math.Abs(SutAralik)) + 1, 1)
                        Else

                            cozyazi = cozyazi & Bosluk

                        End If
                    End If
                Else

                    cozyazi = cozyazi & Bosluk

                End If
            Next
            ' The totals are updated for every row with a nonzero reading, with no dinamik check.
            If maxyogunluk > 0 Then
                koyuluktoplami = koyuluktoplami + maxyogunluk
                koyuluksayaci = koyuluksayaci + 1
            End If
            sozcuk = sozcuk & cozyazi
        Next

        MYUSBYanCozCoklu2 = sozcuk
    End Function

End Module
