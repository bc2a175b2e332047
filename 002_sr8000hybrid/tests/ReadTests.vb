Imports sr8000hybrid.My

<Collection("Program")>
Public Class ReadTests
    Private ReadOnly Boxes As List(Of String) = Yanitla()
    Private ReadOnly Temp As String = BosKlasor("sr8000read")

    Public Sub New()
        Module1.Bosluk = " " : Module1.Hatali = "*"
        Module1.MarkReaderHassasiyeti = False : Module1.SkewKullanilsin = False : Module1.SkewVar = False
        Module1.BarkodVar = True
    End Sub

    ' Sets density 9 at (row, column) pairs of a 48-column grid.
    Private Shared Function Grid(ParamArray satirSutun() As Integer) As Byte()
        Dim g(7440) As Byte
        For i = 0 To satirSutun.Length - 1 Step 2
            g(satirSutun(i + 1) - 1 + (satirSutun(i) - 1) * 48) = 9
        Next
        Return g
    End Function

    ' Loads a format of the given field lines, sets the marks of both faces, decodes and returns the
    ' fields' answers.
    Private Function Coz(onYuz As Byte(), arkaYuz As Byte(), ParamArray alanlar() As String) As String()
        Dim f = Path.Combine(Temp, "alanlar.fmt")
        File.WriteAllLines(f, {"FMT;0;10"}.Concat(alanlar))
        MyProject.Forms.Sek_Oku.FmtYukle(f)
        Module1.MarkingsOn = onYuz : Module1.MarkingsArka = arkaYuz
        Module1.FmtSayaci = 1
        Module1.isaretcoz()
        Return Enumerable.Range(1, alanlar.Length).Select(Function(i) Module1.Cozum(1, i)).ToArray()
    End Function

    <Fact>
    Public Sub FormatFileLoadsEachFormatAndItsFieldsInOrder()
        Dim f = Path.Combine(Temp, "iki.fmt")
        File.WriteAllLines(f, {"FMT;2;10", "AD;Y;;GA;1;1;10;2;4;4;15;1;1;ABC;3;0;1;;;;;0;", "bir satır değil", "FMT;0;8", "X;G;P;AG;2;3;4;5;6;7;8;1;2;K;9;1;2;B;-;S;7;1;Son"})
        MyProject.Forms.Sek_Oku.FmtYukle(f)
        Assert.Equal(2, Module1.ToplamFmtSayaci)
        Assert.Equal({0S, 2S, 2S}, Module1.RowCounts)
        Assert.Equal({0, 3, 1}, Module1.ParcaSayac)
        Assert.Equal({0S, 10S, 8S}, Module1.TimMarkSayi)
        Assert.Equal({False, False, True}, Module1.FMTdeDogrulamaVar)
        Assert.Equal("AD", Module1.DAdi(1, 1))
        Assert.Equal({"X", "G", "P", "AG", "2", "K", "1", "2", "B", "-", "S", "7", "1", "Son"},
                     {Module1.DAdi(2, 1), Module1.Goster(2, 1), Module1.PSekil(2, 1), Module1.VerticalFills(2, 1), Module1.OnArka(2, 1), Module1.Konv(2, 1),
                      Module1.DAnaliz(2, 1), Module1.Esik(2, 1), Module1.Param1(2, 1), Module1.Param2(2, 1), Module1.Sabit(2, 1), Module1.Artan(2, 1),
                      Module1.DogrulanacakAlan(2, 1), Module1.Duracaz(2, 1)})
        Assert.Equal({3, 4, 5, 6, 7, 8, 1, 2, 9}, {Module1.Dsat1(2, 1), Module1.Dsat2(2, 1), Module1.Dsut1(2, 1), Module1.Dsut2(2, 1), Module1.Density1(2, 1),
                      Module1.Density2(2, 1), Module1.SatInterval(2, 1), Module1.SutInterval(2, 1), Module1.UZUN(2, 1)})
        Assert.NotNull(Module1.Cozum)
        Assert.Equal(f, Module1.omr_dosya)
        Assert.Equal("iki.fmt", Module1.fmt_adi)
        Assert.Equal("iki.fmt", MyProject.Forms.Sek_Oku.ComboBox1.Text)
    End Sub

    ' The sample's fields: a number read down the columns, answers read across the rows, a
    ' back-side field (its letters run mirrored) and the first barcode.
    <Fact>
    Public Sub IsaretcozDecodesTheSampleFormatsFields()
        MyProject.Forms.Sek_Oku.FmtYukle(Ornek)
        ' Number: first digit blank, then 1 and 5. Answers: 1 has B and D (double), 2 is blank,
        ' 3 is E with a faint mark on A, 4 is D.
        Module1.MarkingsOn = Grid(2, 47, 6, 48, 1, 2, 1, 4, 3, 5, 4, 4)
        Module1.MarkingsOn(0 + 2 * 48) = 3
        Module1.MarkingsArka = Grid(1, 6)
        Module1.Barkod10lu = {Nothing, "4901234567894", "12345"}
        Module1.FmtSayaci = 1
        Module1.isaretcoz()
        Assert.Equal({" 15", "* ED      ", "C", "4901234567894"}, {Module1.Cozum(1, 1), Module1.Cozum(1, 2), Module1.Cozum(1, 3), Module1.Cozum(1, 4)})
    End Sub

    ' Three sheets: the first passes, the second has a double-marked number, which with Dursun set
    ' stops the feed without asking, so neither it nor the third is handed on.
    <Fact>
    Public Sub ReadHandsOnPassingSheetsToTheDataFileAndTheDatabaseAndStopsOnAFault()
        Environment.SetEnvironmentVariable("SR8000_DB_DIR", Temp)
        File.WriteAllBytes(Path.Combine(Temp, "READ.db"), {})
        Module1.OracleBaglantisi = New Oracle.DataAccess.Client.OracleConnection("Data Source=(DESCRIPTION=(CONNECT_DATA=(SERVICE_NAME=READ)))")
        Module1.OracleBaglantisi.Open()
        Call New Oracle.DataAccess.Client.OracleCommand("CREATE TABLE T (NO VARCHAR2(3), CEVAP VARCHAR2(10), KITAPCIK VARCHAR2(1), BARKOD VARCHAR2(13), resim1 blob)", Module1.OracleBaglantisi).ExecuteNonQuery()
        Module1.InsertKomutu = "INSERT INTO T(NO, CEVAP, KITAPCIK, BARKOD, resim1) VALUES (:SQLALAN1, :SQLALAN2, :SQLALAN3, :SQLALAN4, :SQLALAN5)"
        Module1.OracleKullan = True : Module1.SQLKullan = False
        File.WriteAllText(Path.Combine(Temp, "kes.txt"), "10=20=30=0=0" & vbLf)
        ' The main window's first Load allocates the regions afresh, so it comes first.
        MyProject.Forms.Sek_Oku.Show()
        ReDim Module1.Parcalanacak(50, 1, 4)
        Module1.CropAc(Path.Combine(Temp, "kes.txt"))

        Oku(Temp, Sayfa, "F 9" & New String("0"c, 44) & "9" & vbLf & "F " & New String("0"c, 45) & "9" & vbLf, "F 9" & vbLf)

        Module1.OracleKullan = False
        Assert.Empty(Boxes)
        Assert.Equal(0, Module1.hSkDevice)
        Assert.Equal({"  1A         B0003         "}, File.ReadAllLines(Path.Combine(Temp, "veri.txt")))
        Using r = New Oracle.DataAccess.Client.OracleCommand("SELECT NO, CEVAP, BARKOD, resim1 FROM T", Module1.OracleBaglantisi).ExecuteReader()
            Assert.True(r.Read())
            Assert.Equal({"  1", "A         ", "0003"}, {CStr(r(0)), CStr(r(1)), CStr(r(2))})
            Using part As New Bitmap(New MemoryStream(CType(r(3), Byte())))
                Assert.Equal(New Drawing.Size(30, 60), part.Size)
            End Using
            Assert.False(r.Read())
        End Using
        Module1.OracleBaglantisi.Close()
    End Sub

    ' The back (face 2) turns each field's letter order: a column read up (GY, LY) then runs down as
    ' GA does on the front, and a row read across (YG) runs reversed as AG does on the back. An L
    ' read already runs reversed on the front, so on the back it runs as written, and a "~"
    ' alphabet, not reversed for L on the front, runs reversed. One mark, in row 1 and column 1.
    <Fact>
    Public Sub IsaretcozTurnsEachDirectionsLetterOrderOnTheBack()
        Dim alan = Function(yon As String, satir2 As Integer, sutun2 As Integer, harfler As String) _
            yon & ";Z;;" & yon & ";2;1;" & satir2 & ";1;" & sutun2 & ";4;15;1;1;" & harfler & ";1;0;1;;;;;0;"
        Assert.Equal({"A", "A", "D", "A", "Z", "Z"},
                     Coz(Grid(), Grid(1, 1), alan("GY", 4, 1, "ABCD"), alan("LY", 4, 1, "ABCD"), alan("YG", 1, 4, "ABCD"),
                         alan("AL", 1, 4, "ABCD"), alan("AL", 1, 4, "~"), alan("YL", 1, 4, "~")))
    End Sub

    ' A row read whose letters are all spaces takes the default alphabet.
    <Fact>
    Public Sub IsaretcozReadsABlankAlphabetAsTheDefault()
        Assert.Equal({"B"}, Coz(Grid(1, 2), Grid(), "BOS;Z;;AG;1;1;1;1;4;4;15;1;1;    ;1;0;1;;;;;0;"))
    End Sub

    ' Boxes: two fields of rows two apart, one on the odd rows and one on the even rows, each read
    ' only on its own rows; and a multi-answer box (type C) with two marks as dark as each other.
    <Fact>
    Public Sub IsaretcozReadsBoxesOnTheirOwnRowsAndKeepsEveryMultiAnswer()
        Assert.Equal({"D", "E", "AC"},
                     Coz(Grid(3, 2, 6, 1, 8, 1, 8, 3), Grid(), "TEK;Z;;KD;1;1;5;1;2;4;15;2;1;ABCDEF;1;0;1;;;;;0;",
                         "CIFT;Z;;KD;1;2;6;1;2;4;15;2;1;ABCDEF;1;0;1;;;;;0;", "COK;C;;KD;1;8;8;1;4;4;15;1;1;ABCD;4;0;0;;;;;0;"))
    End Sub

    ' With Dursun set, a W field holding a blank stops the feed without asking and fails the sheet.
    <Fact>
    Public Sub GosterKontrolFailsABlankWFieldWithoutAsking()
        Coz(Grid(), Grid(), "W;W;;GA;1;1;10;1;2;4;15;1;1;0123456789;2;0;1;;;;;0;")
        Module1.Dursun = 1 : Module1.CiftCikisTepsisiVar = False
        Assert.Equal(0, Module1.GosterKontrol())
        Assert.False(Module1.no_problem)
    End Sub

    ' A counter that is no number ends the decoding at its field; the sheet, whose later fields are
    ' left undecoded, is not handed on.
    <Fact>
    Public Sub ReadHandsOnNoSheetWhoseFieldsCouldNotAllBeDecoded()
        Dim fmt = Path.Combine(Temp, "sayac.fmt")
        File.WriteAllLines(fmt, {"FMT;0;10", "SIRA;R;;;1;0;0;0;0;0;0;0;0;;4;0;0;;;;A1;0;", File.ReadAllLines(Ornek)(1)})
        Dim f = MyProject.Forms.Sek_Oku
        f.Show()
        f.FmtYukle(fmt)
        Hopper(Sayfa)
        Module1.AnaFolderAdi = Temp : Module1.ver_yol = Temp : Module1.Uzanti = "txt" : f.TextBox1.Text = "veri"
        Module1.AyracKullanilsin = False : Module1.Dursun = 1 : Module1.OracleKullan = False : Module1.SQLKullan = False
        f.Button2.PerformClick()
        Assert.Empty(Boxes)
        Assert.False(File.Exists(Path.Combine(Temp, "veri.txt")))
    End Sub
End Class
