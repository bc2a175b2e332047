' Saves part of the program's shared settings to a plain text file, one value per line, in a fixed
' order. The module holds the settings as public fields that the rest of the program reads and
' writes, and SadeceAyarKaydet copies a subset of them into a file named by the caller inside the
' folder in AnaFolderAdi. A value's meaning comes only from its line position, so adding, removing
' or reordering a PrintLine shifts every later slot. Some fields, such as SQLPassword, Sifre, the
' connection objects, ZamanAsimi and the two-dimensional arrays, are never written here.
Partial Module Module1

    Public BarkodUzunlugu As Integer
    Public IlkBarkodUzunlugu As Integer
    Public NBarkod39 As Boolean
    Public NBarkod128 As Boolean
    Public NBarkodEAN As Boolean
    Public NBarkodHepsi As Boolean
    Public NBarkodQR As Boolean
    Public ResimTipi As Integer
    Public ResimSol As Long
    Public ResimUst As Long
    Public ResimSag As Long
    Public ResimAlt As Long
    Public Resim2Sol As Long
    Public Resim2Ust As Long
    Public Resim2Sag As Long
    Public Resim2Alt As Long
    Public ResimRenk As Long
    Public ResimCoz As Long
    Public ResimDon As Long
    Public ResimTara As Long
    Public ResimDosya As Long
    Public ResimPen As Long
    Public ResimPen2 As Long
    Public ResimGoster As Long
    Public OkumaTarama As Integer
    Public BarkodRengi As Integer
    Public DosyaYoluEklensin As Integer
    Public OkumaZamaniEklensin As Integer
    Public SikistirmaOrani As Integer
    Public GecisCoz As Long
    Public CropUse As Boolean
    Public CropFile As String
    Public BaslarkenKontrol As Boolean
    Public Lisan As Short
    Public Metni As String
    Public OkumaAdedi As Short
    Public Ayrac As String
    Public AyracKullanilsin As Boolean
    Public CiftCikisTepsisiVar As Boolean
    Public PrinterKullanilsin As Boolean
    Public PSiraNo As Boolean
    Public POkundu As Boolean
    Public PTarihSaat As Boolean
    Public POkunmadi As Boolean
    Public PDosyaAdi As Boolean
    Public CYMakine As Boolean
    Public CYKagit As Boolean
    Public BarkodVar As Boolean
    Public HerBiriAyriKlasor As Boolean
    Public DinamikAnaliz As Boolean
    Public DinamikOrtalama As Single
    Public DinamikAlt As Integer
    Public CiftYuzAyniDosyada As Boolean
    Public fmt_yol As String
    Public fmt_adi As String
    Public ver_yol As String
    Public Pozisyonu As Short
    Public Dursun As Short
    Public Uzanti As String
    Public DosyaIlave As String
    Public tcpipportu As Integer
    Public Kalite300 As Integer
    Public ColorDropOut As Integer
    Public FormRengi As String
    Public EkranFontBoyu As Single
    Public CokluYontem As Integer
    Public AyriKayit As Boolean
    Public CokBarkodBas As Integer
    Public CokBarkodBit As Integer
    Public SkewKullanilsin As Boolean
    Public SQLUserName As String
    Public OracleUserName As String
    Public SQLTabloAdi As String
    Public OracleTabloAdi As String
    Public AnaFolderAdi As String
    Public SQLServerAdi As String
    Public OracleHost As String
    Public AnalizYazilsin As Boolean
    Public MarkReaderHassasiyeti As Boolean
    Public TumResim As Boolean
    Public sqlvt As String
    Public sqldtadi As String
    Public sqldtalanadi As String
    Public oravt As String
    Public oradtadi As String
    Public oradtalanadi As String
    Public CozunurlukKontrol As Integer
    Public BarkodKontrol As Boolean
    Public Slogan As String
    ''' <summary>
    ''' SadeceAyarKaydet writes elements 1 through 30, so this array must be sized to at least 30
    ''' before a save; element 0 is never saved. A missing index makes that PrintLine fail silently
    ''' and pulls every later value up a slot.
    ''' </summary>
    Public ParcalamaSorulari() As Integer
    ''' <summary>
    ''' ArkaKirmizi, ArkaYesil, ArkaMavi and OnRenkID are saved only at indices 1 to 3, so each of
    ''' the four arrays needs an upper bound of at least 3.
    ''' </summary>
    Public ArkaKirmizi() As Single
    Public ArkaYesil() As Single
    Public ArkaMavi() As Single
    Public OnRenkID() As Single
    Public SormaZamani As Integer
    Public ArizaPenNo As Integer
    Public ElleBesleme As Boolean
    Public ZamanAsimiStr As String
    ''' <summary>
    ''' Not saved by SadeceAyarKaydet; only the string field ZamanAsimiStr goes into the file.
    ''' </summary>
    Public ZamanAsimi As TimeSpan
    Public hSkDevice As Integer
    ''' <summary>
    ''' Created with New when the module initializes, unlike OracleBaglantisi, which starts as
    ''' Nothing until something assigns it.
    ''' </summary>
    Public SQLBaglantisiY As New System.Data.SqlClient.SqlConnection
    Public OracleBaglantisi As Oracle.DataAccess.Client.OracleConnection
    Public SQLKullan As Boolean
    Public OracleKullan As Boolean
    Public SQLPassword As String
    Public SQLSurumu As String
    Public InsertKomutu As String
    Public DogrulamaTablosu As String
    Public DogrulamaAlani As String
    Public Combo5ten As Boolean
    Public AyarDosyaAdi As String
    Public AyarlarIceriden As Boolean
    Public Optikler(,) As String
    Public omr_dosya As String
    Public ToplamFmtSayaci As Integer
    Public DAdi(,) As String
    Public DogrulanacakAlan(,) As String
    Public Duracaz(,) As String
    Public ParcaSayac() As Integer
    Public FMTdeDogrulamaVar() As Boolean
    Public KosulSaglandi() As Boolean
    Public ToplamBarkodSayisi() As Integer
    Public Markings2() As Byte
    Public no_problem As Boolean
    Public DursunKarari As Boolean
    Public TepsiKarari As Boolean
    Public Durbakiim As Integer
    Public ArkaYuz As Integer
    Public sifir12 As String
    Public Printeri As Integer
    Public ElYazisiKullanilsin As Boolean
    Public ElYazisiDursun As Boolean
    Public Demomu As Integer
    Public Sifre As String
    Public GeriDonus As String

    ''' <summary>
    ''' Takes only a file name, which is joined to AnaFolderAdi with a backslash. It writes 138
    ''' lines in total, counting the fixed ones, and it writes the values as they are, with no
    ''' checks on them.
    ''' </summary>
    Public Sub SadeceAyarKaydet(ByVal dosyaadiayar As String)
        ' The file number is fixed at 73 rather than taken from FreeFile. If number 73 is already
        ' open somewhere else, FileOpen fails.
        Dim dosyano2 As Integer = 73
        ' Every failing step is skipped and the method never throws to the caller; the last error
        ' stays in Err for the caller to check. A PrintLine that fails writes nothing, so all later
        ' values land one line higher than their slot.
        On Error Resume Next
        Err.Clear()
        ' OpenMode.Output creates the file or truncates an existing one. The old settings in a
        ' file of the same name are therefore gone as soon as this succeeds, even if later writes
        ' fail.
        FileOpen(dosyano2, AnaFolderAdi & "\" & dosyaadiayar, OpenMode.Output)
        ' Booleans, numbers and strings are each written through PrintLine's own text form of the
        ' value. A string that contains a line break would spill into the next slot.
        PrintLine(dosyano2, CiftCikisTepsisiVar)
        PrintLine(dosyano2, CYMakine)
        PrintLine(dosyano2, CYKagit)
        PrintLine(dosyano2, Uzanti)
        PrintLine(dosyano2, Dursun)
        PrintLine(dosyano2, BarkodVar)
        PrintLine(dosyano2, PrinterKullanilsin)
        PrintLine(dosyano2, Pozisyonu)
        PrintLine(dosyano2, PSiraNo)
        PrintLine(dosyano2, POkundu)
        PrintLine(dosyano2, PTarihSaat)
        PrintLine(dosyano2, POkunmadi)
        PrintLine(dosyano2, PDosyaAdi)
        PrintLine(dosyano2, Metni)
        PrintLine(dosyano2, AyracKullanilsin)
        PrintLine(dosyano2, Ayrac)
        PrintLine(dosyano2, Lisan)
        PrintLine(dosyano2, OkumaAdedi)
        PrintLine(dosyano2, fmt_yol)
        PrintLine(dosyano2, ver_yol)
        PrintLine(dosyano2, ResimTipi)
        PrintLine(dosyano2, ResimRenk)
        PrintLine(dosyano2, ResimCoz)
        PrintLine(dosyano2, ResimDon)
        PrintLine(dosyano2, ResimTara)
        PrintLine(dosyano2, BarkodUzunlugu)
        PrintLine(dosyano2, NBarkod39)
        PrintLine(dosyano2, NBarkod128)
        PrintLine(dosyano2, NBarkodEAN)
        PrintLine(dosyano2, NBarkodHepsi)
        PrintLine(dosyano2, ResimDosya)
        PrintLine(dosyano2, ResimPen)
        PrintLine(dosyano2, ResimSol)
        PrintLine(dosyano2, ResimUst)
        PrintLine(dosyano2, ResimSag)
        PrintLine(dosyano2, ResimAlt)
        PrintLine(dosyano2, Resim2Sol)
        PrintLine(dosyano2, Resim2Ust)
        PrintLine(dosyano2, Resim2Sag)
        PrintLine(dosyano2, Resim2Alt)
        PrintLine(dosyano2, ResimGoster)
        PrintLine(dosyano2, OkumaTarama)
        PrintLine(dosyano2, DosyaYoluEklensin)
        PrintLine(dosyano2, DosyaIlave)
        PrintLine(dosyano2, SikistirmaOrani)
        PrintLine(dosyano2, GecisCoz)
        PrintLine(dosyano2, ResimPen2)
        PrintLine(dosyano2, CropUse)
        PrintLine(dosyano2, CropFile)

        ' The thirty ParcalamaSorulari values are split into three runs, 1 to 10, 11 to 15 and 16
        ' to 30, with other settings between them. The positions hold only if every line in
        ' between is written.
        PrintLine(dosyano2, ParcalamaSorulari(1))
        PrintLine(dosyano2, ParcalamaSorulari(2))
        PrintLine(dosyano2, ParcalamaSorulari(3))
        PrintLine(dosyano2, ParcalamaSorulari(4))
        PrintLine(dosyano2, ParcalamaSorulari(5))
        PrintLine(dosyano2, ParcalamaSorulari(6))
        PrintLine(dosyano2, ParcalamaSorulari(7))
        PrintLine(dosyano2, ParcalamaSorulari(8))
        PrintLine(dosyano2, ParcalamaSorulari(9))
        PrintLine(dosyano2, ParcalamaSorulari(10))

        PrintLine(dosyano2, IlkBarkodUzunlugu)
        PrintLine(dosyano2, HerBiriAyriKlasor)
        PrintLine(dosyano2, DinamikAnaliz)
        ' The port is turned into text with ToString before writing, while the integers around it
        ' are passed to PrintLine as numbers.
        PrintLine(dosyano2, tcpipportu.ToString)
        PrintLine(dosyano2, ParcalamaSorulari(11))
        PrintLine(dosyano2, ParcalamaSorulari(12))
        PrintLine(dosyano2, ParcalamaSorulari(13))
        PrintLine(dosyano2, ParcalamaSorulari(14))
        PrintLine(dosyano2, ParcalamaSorulari(15))
        PrintLine(dosyano2, CiftYuzAyniDosyada)
        PrintLine(dosyano2, BarkodRengi)
        PrintLine(dosyano2, OkumaZamaniEklensin)
        PrintLine(dosyano2, NBarkodQR)
        PrintLine(dosyano2, ParcalamaSorulari(16))
        PrintLine(dosyano2, ParcalamaSorulari(17))
        PrintLine(dosyano2, ParcalamaSorulari(18))
        PrintLine(dosyano2, ParcalamaSorulari(19))
        PrintLine(dosyano2, ParcalamaSorulari(20))
        PrintLine(dosyano2, ParcalamaSorulari(21))
        PrintLine(dosyano2, ParcalamaSorulari(22))
        PrintLine(dosyano2, ParcalamaSorulari(23))
        PrintLine(dosyano2, ParcalamaSorulari(24))
        PrintLine(dosyano2, ParcalamaSorulari(25))
        PrintLine(dosyano2, ParcalamaSorulari(26))
        PrintLine(dosyano2, ParcalamaSorulari(27))
        PrintLine(dosyano2, ParcalamaSorulari(28))
        PrintLine(dosyano2, ParcalamaSorulari(29))
        PrintLine(dosyano2, ParcalamaSorulari(30))
        ' These four slots always hold the text 1, whatever the settings are. They keep the values
        ' after them, starting with Kalite300, at fixed positions.
        PrintLine(dosyano2, "1")
        PrintLine(dosyano2, "1")
        PrintLine(dosyano2, "1")
        PrintLine(dosyano2, "1")
        PrintLine(dosyano2, Kalite300)
        PrintLine(dosyano2, ColorDropOut)
        PrintLine(dosyano2, FormRengi)
        PrintLine(dosyano2, EkranFontBoyu)
        PrintLine(dosyano2, CokluYontem)
        PrintLine(dosyano2, AyriKayit)
        PrintLine(dosyano2, CokBarkodBas)
        PrintLine(dosyano2, CokBarkodBit)
        PrintLine(dosyano2, SkewKullanilsin)
        PrintLine(dosyano2, BaslarkenKontrol)
        ' The SQL and Oracle user and host names are written here, but SQLPassword is not written
        ' anywhere in this method.
        PrintLine(dosyano2, SQLUserName)
        PrintLine(dosyano2, SQLServerAdi)
        PrintLine(dosyano2, OracleUserName)
        PrintLine(dosyano2, OracleHost)
        PrintLine(dosyano2, AnalizYazilsin)
        PrintLine(dosyano2, DinamikOrtalama)
        PrintLine(dosyano2, DinamikAlt)

        ' The colour values go out in groups of four per index: red, green, blue and then OnRenkID
        ' for index 1, then for 2, then for 3. A change in the group size moves every following
        ' slot.
        PrintLine(dosyano2, ArkaKirmizi(1))
        PrintLine(dosyano2, ArkaYesil(1))
        PrintLine(dosyano2, ArkaMavi(1))
        PrintLine(dosyano2, OnRenkID(1))

        PrintLine(dosyano2, ArkaKirmizi(2))
        PrintLine(dosyano2, ArkaYesil(2))
        PrintLine(dosyano2, ArkaMavi(2))
        PrintLine(dosyano2, OnRenkID(2))

        PrintLine(dosyano2, ArkaKirmizi(3))
        PrintLine(dosyano2, ArkaYesil(3))
        PrintLine(dosyano2, ArkaMavi(3))
        PrintLine(dosyano2, OnRenkID(3))


        ' Everything from here to CozunurlukKontrol comes after the fixed colour block, so its
        ' slot numbers depend on all the lines above.
        PrintLine(dosyano2, MarkReaderHassasiyeti)
        PrintLine(dosyano2, fmt_adi)
        PrintLine(dosyano2, TumResim)
        PrintLine(dosyano2, sqlvt)
        PrintLine(dosyano2, SQLTabloAdi)
        PrintLine(dosyano2, sqldtadi)
        PrintLine(dosyano2, sqldtalanadi)
        PrintLine(dosyano2, oravt)
        PrintLine(dosyano2, OracleTabloAdi)
        PrintLine(dosyano2, oradtadi)
        PrintLine(dosyano2, oradtalanadi)
        PrintLine(dosyano2, BarkodKontrol)
        PrintLine(dosyano2, SormaZamani)
        PrintLine(dosyano2, ArizaPenNo)
        PrintLine(dosyano2, Slogan)
        PrintLine(dosyano2, ElleBesleme)
        ' Only the string form goes into the file; the TimeSpan field ZamanAsimi is left out.
        PrintLine(dosyano2, ZamanAsimiStr)
        ' CozunurlukKontrol is the last slot. A new setting added after it keeps every existing
        ' position unchanged.
        PrintLine(dosyano2, CozunurlukKontrol)
        ' Errors are skipped, so the close runs even when writes failed. That releases file number
        ' 73 for the next use, and Err still tells the caller of a failed write.
        FileClose(dosyano2)
    End Sub

End Module
