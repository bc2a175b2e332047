' Turns each field of one sheet layout into a result string in Cozum. The layout is chosen by
' FmtSayaci, and every per-field table is indexed by (layout, field). isaretcoz reads the field's
' type code from Goster. Fixed text, zero-padded running counters, barcode values and copied Konv
' values are built directly. All other fields point Markings at the right mark buffer and pass the
' field's row/column bounds, densities, intervals and thresholds to a decoding routine picked by
' VerticalFills. The mark buffers, BarkodVar, SkewVar and the layout tables must be filled before
' the call.
Partial Module Module1
    ''' <summary>
    ''' Layout index used as the first subscript of every two-dimensional table here.
    ''' </summary>
    Public FmtSayaci As Integer
    ''' <summary>
    ''' Holds the last padded or truncated value built for a "D" or "R" field.
    ''' </summary>
    Public End_Deg As String
    Public MarkInfo As OMR_MARK
    Public SkewVar As Boolean
    ''' <summary>
    ''' Per layout, one more than the highest field index decoded, because the loop stops at
    ''' RowCounts - 1.
    ''' </summary>
    Public RowCounts() As Short
    ''' <summary>
    ''' Output width used only by "D" and "R" fields.
    ''' </summary>
    Public UZUN(,) As Integer
    Public MarkingsOn() As Byte
    Public MarkingsArka() As Byte
    Public Dsat1(,) As Short
    Public Dsat2(,) As Short
    Public Dsut1(,) As Short
    Public Dsut2(,) As Short
    Public Density1(,) As Integer
    Public Density2(,) As Integer
    ''' <summary>
    ''' Row count copied into MarkInfo.rows when the skew-corrected buffer is used.
    ''' </summary>
    Public TimMarkSayi() As Short
    ''' <summary>
    ''' A value of "2" reads the field from MarkingsArka; any other value reads MarkingsOn, unless
    ''' SkewVar is set.
    ''' </summary>
    Public OnArka(,) As String
    Public PSekil(,) As String
    Public Param1(,) As String
    Public Param2(,) As String
    Public DAnaliz(,) As String
    Public Goster(,) As String
    Public Konv(,) As String
    Public VerticalFills(,) As String
    Public Esik(,) As String
    Public SatInterval(,) As Integer
    Public SutInterval(,) As Integer
    Public Cozum(,) As String
    Public Sabit(,) As String
    ''' <summary>
    ''' Running counters per field, kept as strings and advanced by one after each use.
    ''' </summary>
    Public Artan(,) As String
    Public Markings() As Byte
    Public kmatrix() As Byte
    ''' <summary>
    ''' Barcode values consumed in field order, starting at index 1.
    ''' </summary>
    Public Barkod10lu() As String
    ''' <summary>
    ''' Fills Cozum(FmtSayaci, field) for every field of the current layout, choosing by Goster
    ''' type, PSekil, BarkodVar and VerticalFills. It returns 0, or 1 when an exception ends the
    ''' loop, which leaves the remaining fields with their earlier Cozum values.
    ''' </summary>
    Function isaretcoz() As Integer
        Dim cevap As Integer
        Dim a As String
        Dim ktr As Integer
        a = ""
        ktr = 0
        Try
            cevap = 0
            ' Field 0 is never visited, and a RowCounts value of 1 or less skips the loop and
            ' returns 0.
            For ii = 1 To RowCounts(FmtSayaci) - 1
                ' Only the type code is made upper-case; the PSekil and VerticalFills comparisons
                ' below are case-sensitive.
                a = UCase(Goster(FmtSayaci, ii))
                If a = "D" Then
                    ' A longer constant is cut to the width: "ABCDEFG" with UZUN 3 gives "ABC". A
                    ' shorter one is padded with spaces: "AB" with UZUN 5 gives "AB" plus three
                    ' spaces.
                    If Len(Sabit(FmtSayaci, ii)) > UZUN(FmtSayaci, ii) Then
                        End_Deg = Mid(Sabit(FmtSayaci, ii), 1, UZUN(FmtSayaci, ii))
                    Else
                        End_Deg = Sabit(FmtSayaci, ii) & Space(UZUN(FmtSayaci, ii) - Len(Sabit(FmtSayaci, ii)))
                    End If
                    Cozum(FmtSayaci, ii) = End_Deg
                ElseIf a = "R" Then
                    ' The counter is cut from the left end when it outgrows the width, so "1000"
                    ' with UZUN 3 gives "100". Otherwise it is zero-padded on the left, so "7"
                    ' with UZUN 3 gives "007".
                    If Len(Artan(FmtSayaci, ii)) > UZUN(FmtSayaci, ii) Then
                        End_Deg = Mid(Artan(FmtSayaci, ii), 1, UZUN(FmtSayaci, ii))
                    Else
                        End_Deg = New String("0"c, UZUN(FmtSayaci, ii) - Len(Artan(FmtSayaci, ii))) & Artan(FmtSayaci, ii)
                    End If
                    Cozum(FmtSayaci, ii) = End_Deg
                    ' String plus number is evaluated as a numeric addition under late binding, so
                    ' "7" becomes "8" for the next sheet. A non-numeric counter throws here, after
                    ' Cozum was already set.
                    Artan(FmtSayaci, ii) = Artan(FmtSayaci, ii) + 1
                ElseIf a = "H" Then
                    ' The constant is copied without padding or truncation, unlike "D".
                    Cozum(FmtSayaci, ii) = Sabit(FmtSayaci, ii)
                ElseIf (a = "A" Or PSekil(FmtSayaci, ii) = "B") And BarkodVar Then
                    ' ktr starts at 0 on each call, so the first barcode field gets Barkod10lu(1),
                    ' the second gets Barkod10lu(2), and so on.
                    ktr = ktr + 1
                    Cozum(FmtSayaci, ii) = Barkod10lu(ktr)
                Else
                    If PSekil(FmtSayaci, ii) = "A" Then
                        Cozum(FmtSayaci, ii) = Konv(FmtSayaci, ii)
                    Else
                        ' With SkewVar set, every field reads the same corrected buffer whatever
                        ' its OnArka value. The fixed 48 columns describe that buffer to the
                        ' decoders.
                        If SkewVar Then
                            Markings = kmatrix ' Skew Temizleme Yapılan Markings
                            MarkInfo.rows = TimMarkSayi(FmtSayaci)
                            MarkInfo.columns = 48
                        Else
                            ' When SkewVar is off, MarkInfo is not touched here and keeps whatever
                            ' values it already had.
                            If OnArka(FmtSayaci, ii) = "2" Then
                                Markings = MarkingsArka
                            Else
                                Markings = MarkingsOn
                            End If
                        End If
                        ' Array assignment copies the reference, so Markings2, Markings and the
                        ' chosen source buffer are the same array.
                        Markings2 = Markings
                        ' A VerticalFills value outside the listed cases assigns nothing, leaving
                        ' that field's earlier Cozum value in place.
                        Select Case VerticalFills(FmtSayaci, ii)
                            Case "KD"
                                ' This condition picks the "M" routines, which take no Param1 or
                                ' Param2, over the "Y" routines.
                                If MarkReaderHassasiyeti And Not SkewKullanilsin Then
                                    Cozum(FmtSayaci, ii) = MYUSB_Kutu_Coz2(Dsat1(FmtSayaci, ii), Dsat2(FmtSayaci, ii), Dsut1(FmtSayaci, ii), Dsut2(FmtSayaci, ii), Density1(FmtSayaci, ii), Density2(FmtSayaci, ii), Konv(FmtSayaci, ii), VerticalFills(FmtSayaci, ii), SatInterval(FmtSayaci, ii), SutInterval(FmtSayaci, ii), DAnaliz(FmtSayaci, ii), Esik(FmtSayaci, ii))
                                Else
                                    ' In this branch, type "C" selects the multiple-answer box
                                    ' decoder, which also receives Param1 and Param2.
                                    If a = "C" Then
                                        Cozum(FmtSayaci, ii) = YUSB_Kutu_Coz_Coklu(Dsat1(FmtSayaci, ii), Dsat2(FmtSayaci, ii), Dsut1(FmtSayaci, ii), Dsut2(FmtSayaci, ii), Density1(FmtSayaci, ii), Density2(FmtSayaci, ii), Konv(FmtSayaci, ii), VerticalFills(FmtSayaci, ii), SatInterval(FmtSayaci, ii), SutInterval(FmtSayaci, ii), DAnaliz(FmtSayaci, ii), Esik(FmtSayaci, ii), Param1(FmtSayaci, ii), Param2(FmtSayaci, ii))
                                    Else
                                        Cozum(FmtSayaci, ii) = YUSB_Kutu_Coz(Dsat1(FmtSayaci, ii), Dsat2(FmtSayaci, ii), Dsut1(FmtSayaci, ii), Dsut2(FmtSayaci, ii), Density1(FmtSayaci, ii), Density2(FmtSayaci, ii), Konv(FmtSayaci, ii), VerticalFills(FmtSayaci, ii), SatInterval(FmtSayaci, ii), SutInterval(FmtSayaci, ii), DAnaliz(FmtSayaci, ii), Esik(FmtSayaci, ii), Param1(FmtSayaci, ii), Param2(FmtSayaci, ii))
                                    End If
                                End If
                            Case "KT"
                                If MarkReaderHassasiyeti And Not SkewKullanilsin Then
                                    Cozum(FmtSayaci, ii) = MYUSB_Kutu_Coz2(Dsat1(FmtSayaci, ii), Dsat2(FmtSayaci, ii), Dsut1(FmtSayaci, ii), Dsut2(FmtSayaci, ii), Density1(FmtSayaci, ii), Density2(FmtSayaci, ii), Konv(FmtSayaci, ii), VerticalFills(FmtSayaci, ii), SatInterval(FmtSayaci, ii), SutInterval(FmtSayaci, ii), DAnaliz(FmtSayaci, ii), Esik(FmtSayaci, ii))
                                Else
                                    ' Both paths pass the same arguments to YUSB_Kutu_Coz_Ters, so
                                    ' the type code does not change the result for "KT".
                                    If a = "C" Then
                                        Cozum(FmtSayaci, ii) = YUSB_Kutu_Coz_Ters(Dsat1(FmtSayaci, ii), Dsat2(FmtSayaci, ii), Dsut1(FmtSayaci, ii), Dsut2(FmtSayaci, ii), Density1(FmtSayaci, ii), Density2(FmtSayaci, ii), Konv(FmtSayaci, ii), VerticalFills(FmtSayaci, ii), SatInterval(FmtSayaci, ii), SutInterval(FmtSayaci, ii), DAnaliz(FmtSayaci, ii), Esik(FmtSayaci, ii), OnArka(FmtSayaci, ii), Param1(FmtSayaci, ii), Param2(FmtSayaci, ii))
                                    Else
                                        Cozum(FmtSayaci, ii) = YUSB_Kutu_Coz_Ters(Dsat1(FmtSayaci, ii), Dsat2(FmtSayaci, ii), Dsut1(FmtSayaci, ii), Dsut2(FmtSayaci, ii), Density1(FmtSayaci, ii), Density2(FmtSayaci, ii), Konv(FmtSayaci, ii), VerticalFills(FmtSayaci, ii), SatInterval(FmtSayaci, ii), SutInterval(FmtSayaci, ii), DAnaliz(FmtSayaci, ii), Esik(FmtSayaci, ii), OnArka(FmtSayaci, ii), Param1(FmtSayaci, ii), Param2(FmtSayaci, ii))
                                    End If
                                End If
                            Case "AG", "YG", "AL", "YL"
                                ' For these side-oriented codes, type "C" selects the
                                ' multiple-answer decoder, which takes no Esik.
                                If a = "C" Then
                                    If MarkReaderHassasiyeti And Not SkewKullanilsin Then
                                        Cozum(FmtSayaci, ii) = MYUSBYanCozCoklu2(Dsat1(FmtSayaci, ii), Dsat2(FmtSayaci, ii), Dsut1(FmtSayaci, ii), Dsut2(FmtSayaci, ii), Density1(FmtSayaci, ii), Density2(FmtSayaci, ii), Konv(FmtSayaci, ii), VerticalFills(FmtSayaci, ii), SatInterval(FmtSayaci, ii), SutInterval(FmtSayaci, ii), DAnaliz(FmtSayaci, ii))
                                    Else
                                        ' The multiple-answer decoder gets Param1 and Param2 but
                                        ' not OnArka, whereas the single-answer call below gets
                                        ' both Esik and OnArka.
                                        Cozum(FmtSayaci, ii) = YUSBYanCozCoklu(Dsat1(FmtSayaci, ii), Dsat2(FmtSayaci, ii), Dsut1(FmtSayaci, ii), Dsut2(FmtSayaci, ii), Density1(FmtSayaci, ii), Density2(FmtSayaci, ii), Konv(FmtSayaci, ii), VerticalFills(FmtSayaci, ii), SatInterval(FmtSayaci, ii), SutInterval(FmtSayaci, ii), DAnaliz(FmtSayaci, ii), Param1(FmtSayaci, ii), Param2(FmtSayaci, ii))
                                    End If
                                Else
                                    If MarkReaderHassasiyeti And Not SkewKullanilsin Then
                                        Cozum(FmtSayaci, ii) = MYUSBYanCoz2(Dsat1(FmtSayaci, ii), Dsat2(FmtSayaci, ii), Dsut1(FmtSayaci, ii), Dsut2(FmtSayaci, ii), Density1(FmtSayaci, ii), Density2(FmtSayaci, ii), Konv(FmtSayaci, ii), VerticalFills(FmtSayaci, ii), SatInterval(FmtSayaci, ii), SutInterval(FmtSayaci, ii), DAnaliz(FmtSayaci, ii), Esik(FmtSayaci, ii))
                                    Else
                                        Cozum(FmtSayaci, ii) = YUSBYanCoz(Dsat1(FmtSayaci, ii), Dsat2(FmtSayaci, ii), Dsut1(FmtSayaci, ii), Dsut2(FmtSayaci, ii), Density1(FmtSayaci, ii), Density2(FmtSayaci, ii), Konv(FmtSayaci, ii), VerticalFills(FmtSayaci, ii), SatInterval(FmtSayaci, ii), SutInterval(FmtSayaci, ii), DAnaliz(FmtSayaci, ii), Esik(FmtSayaci, ii), OnArka(FmtSayaci, ii), Param1(FmtSayaci, ii), Param2(FmtSayaci, ii))
                                    End If
                                End If
                            Case "GA", "GY", "LA", "LY"
                                ' For these codes the multiple-answer decoder is chosen by type
                                ' "M", not "C".
                                If a = "M" Then
                                    If MarkReaderHassasiyeti And Not SkewKullanilsin Then
                                        Cozum(FmtSayaci, ii) = MYUSBDikCozCoklu(Dsat1(FmtSayaci, ii), Dsat2(FmtSayaci, ii), Dsut1(FmtSayaci, ii), Dsut2(FmtSayaci, ii), Density1(FmtSayaci, ii), Density2(FmtSayaci, ii), Konv(FmtSayaci, ii), VerticalFills(FmtSayaci, ii), SatInterval(FmtSayaci, ii), SutInterval(FmtSayaci, ii), DAnaliz(FmtSayaci, ii))
                                    Else
                                        Cozum(FmtSayaci, ii) = YUSBDikCozCoklu(Dsat1(FmtSayaci, ii), Dsat2(FmtSayaci, ii), Dsut1(FmtSayaci, ii), Dsut2(FmtSayaci, ii), Density1(FmtSayaci, ii), Density2(FmtSayaci, ii), Konv(FmtSayaci, ii), VerticalFills(FmtSayaci, ii), SatInterval(FmtSayaci, ii), SutInterval(FmtSayaci, ii), DAnaliz(FmtSayaci, ii), Param1(FmtSayaci, ii), Param2(FmtSayaci, ii))
                                    End If
                                Else
                                    If MarkReaderHassasiyeti And Not SkewKullanilsin Then
                                        Cozum(FmtSayaci, ii) = MYUSBDikCoz(Dsat1(FmtSayaci, ii), Dsat2(FmtSayaci, ii), Dsut1(FmtSayaci, ii), Dsut2(FmtSayaci, ii), Density1(FmtSayaci, ii), Density2(FmtSayaci, ii), Konv(FmtSayaci, ii), VerticalFills(FmtSayaci, ii), SatInterval(FmtSayaci, ii), SutInterval(FmtSayaci, ii), DAnaliz(FmtSayaci, ii), Esik(FmtSayaci, ii))
                                    Else
                                        Cozum(FmtSayaci, ii) = YUSBDikCoz(Dsat1(FmtSayaci, ii), Dsat2(FmtSayaci, ii), Dsut1(FmtSayaci, ii), Dsut2(FmtSayaci, ii), Density1(FmtSayaci, ii), Density2(FmtSayaci, ii), Konv(FmtSayaci, ii), VerticalFills(FmtSayaci, ii), SatInterval(FmtSayaci, ii), SutInterval(FmtSayaci, ii), DAnaliz(FmtSayaci, ii), Esik(FmtSayaci, ii), OnArka(FmtSayaci, ii), Param1(FmtSayaci, ii), Param2(FmtSayaci, ii))
                                    End If
                                End If
                        End Select
                    End If
                End If
            Next
        Catch ex As Exception
            ' Fields before the failing one keep their new results, the failing field and those
            ' after it keep their old ones, and the exception detail is dropped.
            cevap = 1
        End Try
        ' Callers can only tell 0 (loop finished) from 1 (an exception ended it).
        Return cevap
    End Function
End Module
