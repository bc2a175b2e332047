' Decodes rectangles of darkness values from Markings, read as a row-major grid 48 cells wide with
' 1-based rows and columns, into text. YUSBDikCoz and YUSBYanCoz give one value per column or per
' row, chosen by the darkest qualifying cell and mapped through an alphabet string.
' YUSBDikCozCoklu builds a string per column from every row, and YUSB_Kutu_Coz gives one value for
' a whole box. Unmarked lines yield Bosluk or Par2, and conflicting ones yield Hatali. When
' dinamik is 1 each decoder adds the peak darkness of every marked line to koyuluksayaci and
' koyuluktoplami. Only YUSBDikCoz and YUSBYanCoz zero these first, and only those two may rerun
' once with a lower threshold.
Partial Module Module1
    ''' <summary>
    ''' When True and a call passes dinamik = 1, the lower threshold YogAlt is replaced: by 2 in the
    ''' two vertical decoders, and by DinamikAlt in YUSBYanCoz and YUSB_Kutu_Coz.
    ''' </summary>
    Public MEMDinamikAnaliz As Boolean
    ''' <summary>
    ''' Count of scanned lines with any darkness above zero. Only YUSBDikCoz and YUSBYanCoz zero it,
    ''' so calls to the other two decoders keep adding to earlier totals.
    ''' </summary>
    Public koyuluksayaci As Integer
    ''' <summary>
    ''' Sum of those per-line peak darkness values; koyuluktoplami / koyuluksayaci is the average
    ''' that the rerun test compares against DinamikOrtalama.
    ''' </summary>
    Public koyuluktoplami As Integer
    ''' <summary>
    ''' Vertical decode: each column from Basl_Sut to SutunLimiti yields the letter of its chosen
    ''' row, Hatali when marks conflict, or the blank value. The letter index is (Satir - x1) /
    ''' |SatAralik| + 1 whatever the scan direction, e.g. x1 = 5, SatAralik = 2, Satir = 9 gives
    ''' position 3. Returns the column values concatenated in scan order.
    ''' </summary>
    Public Function YUSBDikCoz(ByVal x1 As Short, ByVal x2 As Short, ByVal y1 As Short, ByVal y2 As Short, ByVal YogAlt As Integer, ByVal YogUst As Integer, ByVal Cozx As String, ByVal YonuX As String, ByVal SatAralik As Integer, ByVal SutAralik As Integer, ByVal dinamik As Integer, ByVal esigi As Integer, ByVal onmuarkami As Integer, Par1 As String, Par2 As String) As String
        Dim Yogunluk, Yogunluk1(1000), Yogunluk2(3), SutunLimiti, Orta, AT, ARt, k, Temp As Integer
        Dim Obj1, Ybosluk As String
        Dim SatirA, SatirS, Basl_Sut As Integer
        Dim Satir, Sutun As Integer
        Dim TempS As String
        Dim SatirGrup, SutunGrup As Integer
        Dim SonYg As Short
        Dim CozS As String
        Dim Sekm As Integer
        ' The skew override comes first, so the dynamic override below wins when both apply.
        If SkewKullanilsin = True Then YogAlt = 5
        If MEMDinamikAnaliz = True Then
            If dinamik = 1 Then YogAlt = 2
        End If
        ' TempS keeps the alphabet as passed in. The space checks below read it, not Cozx, so they
        ' see neither the default alphabet nor any reversal.
        TempS = Cozx
        If Trim(Cozx) = "" Then Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
        Sekm = 0
        ' A "~" anywhere means the full 29-letter alphabet is used, and Sekm records this because
        ' it changes the reversal rule for GY and LY.
        If InStr(Cozx, "~") = 0 Then
        Else
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
            Sekm = 1
        End If
        Cozx = TurkceyeCevir(Cozx)
        Obj1 = ""
        CozS = ""
        ' Zero steps become 1 so the For loops below advance.
        If SatAralik = 0 Then SatAralik = 1
        If SutAralik = 0 Then SutAralik = 1
        ' YonuX picks the scan order: GA and LA walk rows up from x1, while GY and LY walk down
        ' from x2. GA and GY walk columns up from y1, while LA and LY walk down from y2. GA and LA
        ' reverse the alphabet unless onmuarkami is 1.
        Select Case YonuX
            Case "GA"
                SatirGrup = 1
                SatirS = x1
                SatirA = x2
                SutunGrup = 1
                Basl_Sut = y1
                SutunLimiti = y2
                If onmuarkami = 1 Then
                Else
                    For k = Len(Cozx) To 1 Step -1
                        Obj1 = Obj1 & Mid(Cozx, k, 1)
                    Next
                    Cozx = Obj1
                End If
            Case "GY"
                SatirGrup = -1
                SutunGrup = 1
                Basl_Sut = y1
                SutunLimiti = y2
                SatirS = x2
                SatirA = x1
                If onmuarkami = 1 Then
                Else
                    For k = Len(Cozx) To 1 Step -1
                        Obj1 = Obj1 & Mid(Cozx, k, 1)
                    Next
                    Cozx = Obj1
                End If
                ' This second reversal undoes the first. For a plain alphabet, GY ends up reversed
                ' only when onmuarkami is 1; with "~" it follows the GA rule. LY below does the
                ' same.
                If Sekm = 0 Then
                    Obj1 = ""
                    For k = Len(Cozx) To 1 Step -1
                        Obj1 = Obj1 & Mid(Cozx, k, 1)
                    Next
                    Cozx = Obj1
                End If
            Case "LA"
                SatirGrup = 1
                SutunGrup = -1
                Basl_Sut = y2
                SutunLimiti = y1
                SatirS = x1
                SatirA = x2
                If onmuarkami = 1 Then
                Else
                    For k = Len(Cozx) To 1 Step -1
                        Obj1 = Obj1 & Mid(Cozx, k, 1)
                    Next
                    Cozx = Obj1
                End If
            Case "LY"
                SatirGrup = -1
                SutunGrup = -1
                Basl_Sut = y2
                SutunLimiti = y1
                SatirS = x2
                SatirA = x1
                If onmuarkami = 1 Then
                Else
                    For k = Len(Cozx) To 1 Step -1
                        Obj1 = Obj1 & Mid(Cozx, k, 1)
                    Next
                    Cozx = Obj1
                End If
                If Sekm = 0 Then
                    Obj1 = ""
                    For k = Len(Cozx) To 1 Step -1
                        Obj1 = Obj1 & Mid(Cozx, k, 1)
                    Next
                    Cozx = Obj1
                End If
        End Select
        ' The steps take the direction sign here; the letter index later divides by Math.Abs of
        ' the step so the position stays positive.
        SatAralik = SatAralik * SatirGrup
        SutAralik = SutAralik * SutunGrup
        ' From here on esigi is at least 1.
        If esigi = 0 Then esigi = 1
        koyuluksayaci = 0
        koyuluktoplami = 0
        ' Set once the low-threshold rerun has started, so the dynamic check below retries at most
        ' once.
        Dim kutuperesayisi As Boolean = False
' Each pass starts here. A rerun clears the light-mark tallies but not koyuluksayaci and
' koyuluktoplami, which end up holding the first pass's totals plus the second's.
TEKRAR:
        ARt = 0
        For Orta = 0 To 3
            Yogunluk2(Orta) = 0
        Next
        For Orta = 0 To 1000
            Yogunluk1(Orta) = 0
        Next
        For Sutun = Basl_Sut To SutunLimiti Step SutAralik
            Yogunluk = 0
            ' SonYg starts at YogAlt for every column, so a cell must be darker than YogAlt to
            ' count.
            SonYg = YogAlt
            If Par1 = "B" Then Ybosluk = Par2 Else Ybosluk = Bosluk
            AT = 0
            For Satir = SatirS To SatirA Step SatAralik
                ' Reads cell (Satir, Sutun) from the 48-wide Markings array; for example, row 3,
                ' column 5 is index 4 + 2 * 48 = 100.
                Temp = Markings(Sutun - 1 + ((Satir - 1) * 48))
                If Temp > AT Then AT = Temp
                If Temp > 0 Then
                    ARt = ARt + 1
                    Yogunluk1(ARt) = Temp
                    ' Tallies marks by darkness: above 4 go in slot 1, exactly 3 in slot 2, and 1,
                    ' 2 or 4 in slot 3. Slots 2 and 3 together count the light marks used by the
                    ' rerun test.
                    If Temp > 4 Then
                        Yogunluk2(1) = Yogunluk2(1) + 1
                    ElseIf Temp < 4 And Temp > 2 Then
                        Yogunluk2(2) = Yogunluk2(2) + 1
                    Else
                        Yogunluk2(3) = Yogunluk2(3) + 1
                    End If
                End If
                If Temp > YogAlt Then
                    If esigi = 0 Then
                        If Koyuluk = 1 Then
                            If Temp >= YogUst Then Temp = YogUst
                        End If
                        If Temp > SonYg Then
                            If Mid(TempS, (Satir - x1) / Math.Abs(SatAralik) + 1, 1) <> " " Then
                                SonYg = Temp
                                Ybosluk = Mid(Cozx, (Satir - x1) / Math.Abs(SatAralik) + 1, 1)
                            End If
                        ElseIf Temp = SonYg Then
                            If Mid(TempS, (Satir - x1) / Math.Abs(SatAralik) + 1, 1) <> " " Then Ybosluk = Hatali
                        End If
                    Else
                        ' Yogunluk is the value taken so far in this column, and each newly
                        ' qualifying cell is compared with it.
                        If Temp > SonYg Then
                            ' A cell above YogUst is capped and drops any earlier unsaturated
                            ' pick. It gives Hatali only when its gap to Yogunluk is below 2, as
                            ' with an earlier capped cell; otherwise it takes its letter.
                            If Temp > YogUst Then
                                Temp = YogUst
                                If Yogunluk > 0 And Yogunluk < YogUst Then Yogunluk = 0
                                If Math.Abs(Temp - Yogunluk) < 2 Then
                                    If Temp >= Yogunluk Then Yogunluk = Temp
                                    If Mid(TempS, (Satir - x1) / Math.Abs(SatAralik) + 1, 1) <> " " Then Ybosluk = Hatali
                                Else
                                    If Temp >= Yogunluk Then Yogunluk = Temp
                                    If Mid(TempS, (Satir - x1) / Math.Abs(SatAralik) + 1, 1) <> " " Then Ybosluk = Mid(Cozx, (Satir - x1) / Math.Abs(SatAralik) + 1, 1)
                                End If
                            Else
                                ' Below the cap, a cell more than esigi darker than Yogunluk
                                ' becomes the pick. A gap of exactly esigi is a pick only when
                                ' nothing was taken yet, and otherwise gives Hatali; a smaller gap
                                ' also gives Hatali. With esigi 1 and values 5, 9, 8: 5 picks its
                                ' letter, 9 replaces it, and 8 is one below 9 so it gives Hatali.
                                ' A cell more than esigi lighter leaves the pick alone.
                                If Math.Abs(Temp - Yogunluk) > esigi Then
                                    If Temp >= Yogunluk Then
                                        Yogunluk = Temp
                                        If Mid(TempS, (Satir - x1) / Math.Abs(SatAralik) + 1, 1) <> " " Then Ybosluk = Mid(Cozx, (Satir - x1) / Math.Abs(SatAralik) + 1, 1)
                                    End If
                                ElseIf Math.Abs(Temp - Yogunluk) = esigi Then
                                    If Yogunluk = 0 Then
                                        If Temp >= Yogunluk Then
                                            Yogunluk = Temp
                                            If Mid(TempS, (Satir - x1) / Math.Abs(SatAralik) + 1, 1) <> " " Then Ybosluk = Mid(Cozx, (Satir - x1) / Math.Abs(SatAralik) + 1, 1)
                                        End If
                                    Else
                                        If Temp >= Yogunluk Then Yogunluk = Temp
                                        If Mid(TempS, (Satir - x1) / Math.Abs(SatAralik) + 1, 1) <> " " Then Ybosluk = Hatali
                                    End If
                                Else
                                    If Temp >= Yogunluk Then Yogunluk = Temp
                                    If Mid(TempS, (Satir - x1) / Math.Abs(SatAralik) + 1, 1) <> " " Then Ybosluk = Hatali

                                End If
                            End If

                        End If

                    End If
                End If
            Next
            ' One value per column, appended in scan order, so the result has one entry per column
            ' scanned.
            CozS = CozS & Ybosluk
            If dinamik = 1 Then
                ' Only columns with some darkness count toward the average peak used by the rerun
                ' test.
                If AT > 0 Then
                    koyuluksayaci = koyuluksayaci + 1
                    koyuluktoplami = koyuluktoplami + AT
                End If
            End If
        Next
        If dinamik = 1 Then
            If kutuperesayisi = True Then GoTo KUTUCIKSONUC
            Dim boslukvar As Boolean = False
            ' More than two marks of darkness 1 to 4 anywhere in the area, or an average column
            ' peak at or below DinamikOrtalama, triggers the rerun.
            If Yogunluk2(2) + Yogunluk2(3) > 2 Then boslukvar = True
            If koyuluksayaci > 0 Then
                Dim gecici As Single = koyuluktoplami / koyuluksayaci
                If gecici <= DinamikOrtalama Then boslukvar = True
            End If
            If boslukvar = False Then GoTo KUTUCIKSONUC
            ' The rerun drops YogAlt to 0 so any nonzero cell can qualify, discards the first
            ' result, and restarts at TEKRAR.
            kutuperesayisi = True
            YogAlt = 0
            If YogAlt < 0 Then YogAlt = 0
            CozS = ""
            esigi = 1
            GoTo TEKRAR
        End If
KUTUCIKSONUC: YUSBDikCoz = CozS
    End Function
    ''' <summary>
    ''' Multi-mark vertical decode: in each column, every row darker than YogAlt contributes its
    ''' letter, and an unmarked row, or one with a space in TempS, contributes the blank value.
    ''' Columns are concatenated in scan order. Nothing is picked or flagged Hatali here, and the
    ''' dinamik tallies are added to without first being zeroed.
    ''' </summary>
    Public Function YUSBDikCozCoklu(ByVal x1 As Short, ByVal x2 As Short, ByVal y1 As Short, ByVal y2 As Short, ByVal YogAlt As Short, ByVal YogUst As Short, ByVal Cozx As String, ByVal YonuX As String, ByVal SatAralik As Short, ByVal SutAralik As Short, ByVal dinamik As Integer, Par1 As String, Par2 As String) As String
        Dim Baslangic, Bitis, Orta, AT, k, Temp As Integer
        Dim Obj1, Obj2 As String
        Dim SatirA, SatirS As Integer
        Dim Satir As Integer
        Dim TempS As String
        Dim SatirGrup, SutunGrup As Integer
        Dim SonYg As Short
        Dim CozS As String
        Dim Sekm As Integer
        If SkewKullanilsin = True Then YogAlt = 5
        If MEMDinamikAnaliz = True Then
            If dinamik = 1 Then YogAlt = 2
        End If
        TempS = Cozx
        If Trim(Cozx) = "" Then Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
        Sekm = 0
        If InStr(Cozx, "~") = 0 Then
        Else
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
            Sekm = 1
        End If
        Cozx = TurkceyeCevir(Cozx)
        Obj1 = ""
        CozS = ""
        If SatAralik = 0 Then SatAralik = 1
        If SutAralik = 0 Then SutAralik = 1
        ' Unlike YUSBDikCoz, there is no onmuarkami or "~" rule here: GY, LA and LY always reverse
        ' the alphabet, and GA never does.
        Select Case YonuX
            Case "GA"
                SatirGrup = 1
                SatirS = x1
                SatirA = x2
                SutunGrup = 1
                Baslangic = y1
                Bitis = y2
            Case "GY"
                SatirGrup = -1
                SutunGrup = 1
                Baslangic = y1
                Bitis = y2
                SatirS = x2
                SatirA = x1
                For k = Len(Cozx) To 1 Step -1
                    Obj1 = Obj1 & Mid(Cozx, k, 1)
                Next
                Cozx = Obj1
            Case "LA"
                SatirGrup = 1
                SutunGrup = -1
                Baslangic = y2
                Bitis = y1
                SatirS = x1
                SatirA = x2
                For k = Len(Cozx) To 1 Step -1
                    Obj1 = Obj1 & Mid(Cozx, k, 1)
                Next
                Cozx = Obj1
            Case "LY"
                SatirGrup = -1
                SutunGrup = -1
                Baslangic = y2
                Bitis = y1
                SatirS = x2
                SatirA = x1
                For k = Len(Cozx) To 1 Step -1
                    Obj1 = Obj1 & Mid(Cozx, k, 1)
                Next
                Cozx = Obj1
        End Select
        SatAralik = SatAralik * SatirGrup
        SutAralik = SutAralik * SutunGrup
        For Orta = Baslangic To Bitis Step SutAralik
            Obj2 = ""
            ' SonYg is never raised here, so the test below simply means darker than YogAlt, after
            ' any cap at YogUst.
            SonYg = YogAlt
            AT = 0
            For Satir = SatirS To SatirA Step SatAralik
                Temp = Markings(Orta - 1 + ((Satir - 1) * 48))
                If Temp > AT Then AT = Temp
                If Temp > YogAlt Then
                    If Koyuluk = 1 Then
                        If Temp >= YogUst Then Temp = YogUst
                    End If
                    If Temp > SonYg Then
                        ' Uses the same letter index as YUSBDikCoz, (Satir - x1) / |SatAralik| +
                        ' 1, counted from x1.
                        If Mid(TempS, (Satir - x1) / Math.Abs(SatAralik) + 1, 1) <> " " Then
                            Obj2 = Obj2 & Mid(Cozx, (Satir - x1) / Math.Abs(SatAralik) + 1, 1)
                        Else
                            If Par1 = "B" Then Obj2 = Obj2 & Par2 Else Obj2 = Obj2 & Bosluk
                        End If
                    End If
                Else
                    If Par1 = "B" Then Obj2 = Obj2 & Par2 Else Obj2 = Obj2 & Bosluk
                End If
            Next
            CozS = CozS & Obj2
            If dinamik = 1 Then
                If AT > 0 Then
                    koyuluksayaci = koyuluksayaci + 1
                    koyuluktoplami = koyuluktoplami + AT
                End If
            End If
        Next
        YUSBDikCozCoklu = CozS
    End Function
    ''' <summary>
    ''' Horizontal decode, the row-wise mirror of YUSBDikCoz: each row gives one value chosen across
    ''' its columns, with the letter at (Sutun - y1) / |SutAralik| + 1. For example, y1 = 2,
    ''' SutAralik = 3, Sutun = 8 gives position 3. The space test reads Cozx itself, after any
    ''' default or reversal. A cell at or above YogUst is capped, and it clashes when within esigi
    ''' of Yogunluk, not within 2.
    ''' </summary>
    Public Function YUSBYanCoz(ByVal x1 As Short, ByVal x2 As Short, ByVal y1 As Short, ByVal y2 As Short, ByVal YogAlt As Integer, ByVal YogUst As Integer, ByVal Cozx As String, ByVal YonuX As String, ByVal SatAralik As Integer, ByVal SutAralik As Integer, ByVal dinamik As Integer, ByVal esigi As Integer, ByVal onmuarkami As Integer, Par1 As String, Par2 As String) As String
        Dim Yogunluk, Yogunluk1(1000), Baslangic, Bitis, Orta, AT, ARt, k, Temp As Integer
        Dim Obj1, Ybosluk As String
        Dim SatirA, SatirS As Integer
        Dim Satir, Sutun As Integer
        Dim SatirGrup, SutunGrup As Integer
        Dim SonYg As Short
        Dim CozS As String
        Dim Sekm As Integer
        Dim Yogunluk2(3) As Integer
        If SkewKullanilsin = True Then YogAlt = 5
        If MEMDinamikAnaliz = True Then
            If dinamik = 1 Then YogAlt = DinamikAlt
        End If
        If Trim(Cozx) = "" Then Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
        Sekm = 0
        If InStr(Cozx, "~") = 0 Then
        Else
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZ"
            Sekm = 1
        End If
        Cozx = TurkceyeCevir(Cozx)
        Obj1 = ""
        CozS = ""
        If SatAralik = 0 Then SatAralik = 1
        If SutAralik = 0 Then SutAralik = 1
        ' AG and AL walk rows up from x1, while YG and YL walk down from x2. AG and YG walk
        ' columns up from y1, while AL and YL walk down from y2.
        Select Case YonuX
            Case "AG"
                SatirGrup = 1
                SatirS = x1
                SatirA = x2
                SutunGrup = 1
                Baslangic = y1
                Bitis = y2
                If onmuarkami = 1 Then
                Else
                    For k = Len(Cozx) To 1 Step -1
                        Obj1 = Obj1 & Mid(Cozx, k, 1)
                    Next
                    Cozx = Obj1
                End If
            Case "YG"
                SatirGrup = -1
                SutunGrup = 1
                SatirS = x2
                SatirA = x1
                Baslangic = y1
                Bitis = y2
                If onmuarkami = 1 Then
                Else
                    For k = Len(Cozx) To 1 Step -1
                        Obj1 = Obj1 & Mid(Cozx, k, 1)
                    Next
                    Cozx = Obj1
                End If
            Case "AL"
                SatirS = x1
                SatirA = x2
                SatirGrup = 1
                SutunGrup = -1
                Baslangic = y2
                Bitis = y1
                ' With onmuarkami 1, a plain alphabet is reversed and a "~" alphabet is kept as it
                ' is.
                If onmuarkami = 1 Then
                    If Sekm = 0 Then
                        For k = Len(Cozx) To 1 Step -1
                            Obj1 = Obj1 & Mid(Cozx, k, 1)
                        Next
                        Cozx = Obj1
                    End If
                Else
                    ' The back's reversal cancels the L reversal, so only a "~" alphabet, which the
                    ' front leaves as it is, runs reversed on the back.
                    For k = Len(Cozx) To 1 Step -1
                        Obj1 = Obj1 & Mid(Cozx, k, 1)
                    Next
                    If Sekm = 1 Then Cozx = Obj1
                End If
            Case "YL"
                SatirGrup = -1
                SutunGrup = -1
                Baslangic = y2
                Bitis = y1
                SatirS = x2
                SatirA = x1
                If onmuarkami = 1 Then
                    If Sekm = 0 Then
                        For k = Len(Cozx) To 1 Step -1
                            Obj1 = Obj1 & Mid(Cozx, k, 1)
                        Next
                        Cozx = Obj1
                    End If
                Else
                    For k = Len(Cozx) To 1 Step -1
                        Obj1 = Obj1 & Mid(Cozx, k, 1)
                    Next
                    If Sekm = 1 Then Cozx = Obj1
                End If
        End Select
        ' As in YUSBDikCoz, esigi is raised to at least 1 before any pass.
        If esigi = 0 Then esigi = 1
        SatAralik = SatAralik * SatirGrup
        SutAralik = SutAralik * SutunGrup
        koyuluksayaci = 0
        koyuluktoplami = 0
        Dim kutuperesayisi As Boolean = False
' This is the rerun entry point, with the same one-retry rule as YUSBDikCoz.
TEKRAR:
        ARt = 0
        For Orta = 0 To 3
            Yogunluk2(Orta) = 0
        Next
        For Orta = 0 To 1000
            Yogunluk1(Orta) = 0
        Next
        For Satir = SatirS To SatirA Step SatAralik
            Yogunluk = 0
            SonYg = YogAlt
            If Par1 = "B" Then Ybosluk = Par2 Else Ybosluk = Bosluk
            AT = 0
            For Sutun = Baslangic To Bitis Step SutAralik
                Temp = Markings(Sutun - 1 + ((Satir - 1) * 48))
                If Temp > AT Then AT = Temp
                If Temp > 0 Then
                    ARt = ARt + 1
                    Yogunluk1(ARt) = Temp
                    If Temp > 4 Then
                        Yogunluk2(1) = Yogunluk2(1) + 1
                    ElseIf Temp < 4 And Temp > 2 Then
                        Yogunluk2(2) = Yogunluk2(2) + 1
                    Else
                        Yogunluk2(3) = Yogunluk2(3) + 1
                    End If
                End If
                If Temp > YogAlt Then
                    If esigi = 0 Then
                        If Koyuluk = 1 Then
                            If Temp >= YogUst Then Temp = YogUst
                        End If
                        If Temp > SonYg Then
                            If Mid(Cozx, (Sutun - y1) / Math.Abs(SutAralik) + 1, 1) <> " " Then
                                SonYg = Temp
                                Ybosluk = Mid(Cozx, (Sutun - y1) / Math.Abs(SutAralik) + 1, 1)
                            End If
                        ElseIf Temp = SonYg Then
                            If Mid(Cozx, (Sutun - y1) / Math.Abs(SutAralik) + 1, 1) <> " " Then Ybosluk = Hatali
                        End If
                    Else
                        If Temp > SonYg Then
                            ' Saturated cells are capped at YogUst, and here Yogunluk is raised
                            ' only when strictly lower.
                            If Temp >= YogUst Then
                                Temp = YogUst
                                If Yogunluk > 0 And Yogunluk < YogUst Then Yogunluk = 0
                                If Math.Abs(Temp - Yogunluk) < esigi Then
                                    If Temp > Yogunluk Then Yogunluk = Temp
                                    If Mid(Cozx, (Sutun - y1) / Math.Abs(SutAralik) + 1, 1) <> " " Then Ybosluk = Hatali
                                Else
                                    If Temp > Yogunluk Then Yogunluk = Temp
                                    If Mid(Cozx, (Sutun - y1) / Math.Abs(SutAralik) + 1, 1) <> " " Then Ybosluk = Mid(Cozx, (Sutun - y1) / Math.Abs(SutAralik) + 1, 1)
                                End If
                            Else
                                If Math.Abs(Temp - Yogunluk) > esigi Then
                                    If Temp >= Yogunluk Then
                                        Yogunluk = Temp
                                        If Mid(Cozx, (Sutun - y1) / Math.Abs(SutAralik) + 1, 1) <> " " Then Ybosluk = Mid(Cozx, (Sutun - y1) / Math.Abs(SutAralik) + 1, 1)
                                    End If
                                ElseIf Math.Abs(Temp - Yogunluk) = esigi Then
                                    If Yogunluk = 0 Then
                                        If Temp >= Yogunluk Then
                                            Yogunluk = Temp
                                            If Mid(Cozx, (Sutun - y1) / Math.Abs(SutAralik) + 1, 1) <> " " Then Ybosluk = Mid(Cozx, (Sutun - y1) / Math.Abs(SutAralik) + 1, 1)
                                        End If
                                    Else
                                        If Temp >= Yogunluk Then Yogunluk = Temp
                                        If Mid(Cozx, (Sutun - y1) / Math.Abs(SutAralik) + 1, 1) <> " " Then Ybosluk = Hatali
                                    End If
                                Else
                                    If Temp >= Yogunluk Then Yogunluk = Temp
                                    If Mid(Cozx, (Sutun - y1) / Math.Abs(SutAralik) + 1, 1) <> " " Then Ybosluk = Hatali
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            ' The per-row peak AT feeds the shared tallies, just as columns do in YUSBDikCoz.
            If dinamik = 1 Then
                If AT > 0 Then
                    koyuluksayaci = koyuluksayaci + 1
                    koyuluktoplami = koyuluktoplami + AT
                End If
            End If
            CozS = CozS & Ybosluk
        Next
        ' Applies the same rerun test as YUSBDikCoz, on this call's tallies.
        If dinamik = 1 Then
            If kutuperesayisi = True Then GoTo KUTUCIKSONUC
            Dim boslukvar As Boolean = False
            If Yogunluk2(2) + Yogunluk2(3) > 2 Then boslukvar = True
            If koyuluksayaci > 0 Then
                Dim gecici As Single = koyuluktoplami / koyuluksayaci
                If gecici <= DinamikOrtalama Then boslukvar = True
            End If
            If boslukvar = False Then GoTo KUTUCIKSONUC
            kutuperesayisi = True
            YogAlt = 0
            If YogAlt < 0 Then YogAlt = 0
            CozS = ""
            esigi = 1
            GoTo TEKRAR
        End If
KUTUCIKSONUC: YUSBYanCoz = CozS
    End Function
    ''' <summary>
    ''' Box decode: treats the whole x1..x2 by y1..y2 area as one question and returns a single
    ''' value. Cells are numbered row by row as t = rowIndex * EhnK + columnIndex + 1, with EhnK
    ''' cells per row. For y1 = 1, y2 = 5 and steps of 1, the cell at row x1 + 2, column 3 is 2 * 5
    ''' + 2 + 1 = 13. A cell qualifies when above CutoffLevel; YogAlt only seeds SonYg.
    ''' </summary>
    Public Function YUSB_Kutu_Coz(ByVal x1 As Short, ByVal x2 As Short, ByVal y1 As Short, ByVal y2 As Short, ByVal YogAlt As Integer, ByVal YogUst As Integer, ByVal Cozx As String, ByVal YonuX As String, ByVal SatAralik As Integer, ByVal SutAralik As Integer, ByVal dinamik As Integer, ByVal esigi As Integer, Par1 As String, Par2 As String) As String
        Dim Yogunluk, t, Mtemp, YAYKx, EhnK, Bosluk_Sayisi As Integer
        Dim Cozx_2, Ybosluk As String
        Dim SatirA, SatirS As Integer
        Dim SonYg As Short
        Dim Onceki_Yogunluk As Integer = 0
        If SkewKullanilsin = True Then YogAlt = 5
        If MEMDinamikAnaliz = True Then
            If dinamik = 1 Then YogAlt = DinamikAlt
        End If
        ' Cozx_2 keeps the alphabet as passed. Its spaces block cells, while the letters come from
        ' Cozx.
        Cozx_2 = Cozx
        ' The default has five letters. A "~" swaps in a longer alphabet with both letter cases,
        ' digits and symbols.
        If Trim(Cozx) = "" Then Cozx = "ABCDE"
        If InStr(Cozx, "~") <> 0 Then
            Cozx = "ABCÇDEFGĞHIİJKLMNOÖPRSŞTUÜVYZabcçdefgğhıijklmnoöprsştuüvyz1234567890!'#+%&/()=-_"
        End If
        Cozx = TurkceyeCevir(Cozx)
        ' Writes the shared UstLimit, which keeps this call's YogUst afterwards.
        UstLimit = YogUst
        SatirA = x1
        ' SonYg and Ybosluk are set once for the whole box, not per row, so comparisons run across
        ' every cell of the box.
        SonYg = YogAlt
        If Par1 = "B" Then Ybosluk = Par2 Else Ybosluk = Bosluk
        Do While SatirA <= x2
            YAYKx = 0
            For SatirS = y1 To y2 Step SutAralik
                Yogunluk = Markings(SatirS - 1 + ((SatirA - 1) * 48))
                If Yogunluk > YAYKx Then YAYKx = Yogunluk
                ' The cap at UstLimit applies only when esigi is 0. Here esigi is not raised to 1,
                ' so both branches below can run.
                If esigi = 0 Then
                    If Koyuluk = 1 Then
                        If Yogunluk >= UstLimit Then Yogunluk = UstLimit
                    End If
                End If
                EhnK = ((y2 - y1) / SutAralik) + 1
                Bosluk_Sayisi = (SatirA - x1) / SatAralik
                Mtemp = (SatirS - y1) / SutAralik
                t = Bosluk_Sayisi * EhnK + Mtemp + 1
                If Yogunluk > CutoffLevel Then
                    ' With esigi 0, a strictly darker cell takes its letter and raises SonYg, and
                    ' a cell equal to the darkest so far gives Hatali. For example, values 6, 8, 8
                    ' end in Hatali.
                    If esigi = 0 Then
                        If Yogunluk > SonYg Then
                            If Mid(Cozx_2, t, 1) <> " " Then
                                SonYg = Yogunluk
                                Ybosluk = Mid(Cozx, t, 1)
                            End If
                        ElseIf Yogunluk = SonYg Then
                            If Mid(Cozx_2, t, 1) <> " " Then Ybosluk = Hatali
                        End If
                    Else
                        ' With esigi set, SonYg stays at YogAlt, and Onceki_Yogunluk holds the
                        ' darkest value seen, which only rises. A cell more than esigi away from
                        ' it sets the letter, and a closer one gives Hatali. With esigi 1, values
                        ' 4 then 7 leave the letter of 7, and a following 6 gives Hatali.
                        If Yogunluk > SonYg Then
                            If Math.Abs(Yogunluk - Onceki_Yogunluk) > esigi Then
                                If Mid(Cozx_2, t, 1) <> " " Then Ybosluk = Mid(Cozx, t, 1)
                                If Yogunluk >= Onceki_Yogunluk Then Onceki_Yogunluk = Yogunluk
                            Else
                                If Yogunluk >= Onceki_Yogunluk Then Onceki_Yogunluk = Yogunluk
                                If Mid(Cozx_2, t, 1) <> " " Then Ybosluk = Hatali
                            End If
                        End If
                    End If
                End If
            Next
            ' Rows advance by SatAralik, as columns do by SutAralik. Both run from the lower bound
            ' up, with no direction sign.
            SatirA = SatirA + SatAralik
            ' The peak darkness of each row goes into the shared tallies; nothing here zeroes them
            ' or reruns.
            If dinamik = 1 Then
                If YAYKx > 0 Then
                    koyuluksayaci = koyuluksayaci + 1
                    koyuluktoplami = koyuluktoplami + YAYKx
                End If
            End If
        Loop
        ' Returns the last letter or Hatali set anywhere in the box, or the blank value if no cell
        ' qualified.
        YUSB_Kutu_Coz = Ybosluk
    End Function
    ''' <summary>
    ''' The value written for a line or box whose marks conflict.
    ''' </summary>
    Public Hatali As String
    ''' <summary>
    ''' The value written for an unmarked line or cell when Par1 is not "B"; with "B", Par2 is used
    ''' instead.
    ''' </summary>
    Public Bosluk As String
    ''' <summary>
    ''' When 1, darkness values are capped at YogUst, or at UstLimit in the box decoder, before
    ''' comparison.
    ''' </summary>
    Public Koyuluk As Short
    ''' <summary>
    ''' Set by YUSB_Kutu_Coz from its YogUst and used there as the cap.
    ''' </summary>
    Public UstLimit As Short
    ''' <summary>
    ''' The exclusive minimum darkness for a cell to count in YUSB_Kutu_Coz; the line decoders use
    ''' YogAlt instead.
    ''' </summary>
    Public CutoffLevel As Integer
End Module
