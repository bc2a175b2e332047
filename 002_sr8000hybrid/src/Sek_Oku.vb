''' <summary>
''' The main reading window. The modules address its default instance as Sek_Oku.
''' </summary>
Public Class Sek_Oku
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents Button2 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox11 As TextBox
    Friend WithEvents TextBox14 As TextBox
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents CheckBox19 As CheckBox
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents RadioButton27 As RadioButton
    Friend WithEvents RadioButton28 As RadioButton
    Friend WithEvents RadioButton29 As RadioButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents PictureBox8 As PictureBox
    Friend WithEvents Grid1 As Grid
    Friend WithEvents List1 As ListBox

    Public Sub New()
        InitializeComponent()
    End Sub

    ' Creates a control with its text and bounds inside ebeveyn: the layouts of this window and Ayarlar.
    Friend Shared Function Yeni(Of T As {Control, New})(ByVal ebeveyn As Control, ByVal metin As String, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As T
        Dim c As New T
        c.Text = metin
        c.SetBounds(x, y, w, h)
        ebeveyn.Controls.Add(c)
        Return c
    End Function

    Private Sub InitializeComponent()
        ClientSize = New System.Drawing.Size(900, 600)
        Text = "Okuma Programı Sürüm 3.06"
        MenuStrip1 = New MenuStrip
        ' The menu opens the windows nothing else opens.
        MenuStrip1.Items.Add("Veritabanı Bağlantısı", Nothing, Sub() frmBaglan.Show())
        MenuStrip1.Items.Add("Resimleri Boyutlandır", Nothing, Sub() frmResimler.Show())
        MenuStrip1.Items.Add("Şifre Al", Nothing, Sub() SifreAl.Show())
        MenuStrip1.Items.Add("Tarayıcı Örneği", Nothing, Sub() Form1.Show())
        Panel1 = Yeni(Of Panel)(Me, "", 0, 30, 260, 570)
        Panel2 = Yeni(Of Panel)(Me, "", 260, 30, 640, 570)
        Label9 = Yeni(Of Label)(Panel1, "Cihaz Modeli:", 8, 8, 240, 20)
        Label1 = Yeni(Of Label)(Panel1, "Veri dosyası:", 8, 32, 240, 20)
        TextBox1 = Yeni(Of TextBox)(Panel1, "", 8, 54, 240, 22)
        Label17 = Yeni(Of Label)(Panel1, "Toplam okunacak:", 8, 82, 160, 20)
        TextBox2 = Yeni(Of TextBox)(Panel1, "0", 170, 80, 78, 22)
        Label19 = Yeni(Of Label)(Panel1, "Okunan Kağıt Sayısı:", 8, 108, 240, 20)
        Label21 = Yeni(Of Label)(Panel1, "Hatalı Okunan:", 8, 132, 240, 20)
        ComboBox1 = Yeni(Of ComboBox)(Panel1, "", 8, 158, 240, 22)
        CheckBox3 = Yeni(Of CheckBox)(Panel1, "Ayrı Klasör", 8, 186, 240, 22)
        CheckBox19 = Yeni(Of CheckBox)(Panel1, "Barkod Kontrol", 8, 210, 240, 22)
        GroupBox8 = Yeni(Of GroupBox)(Panel1, "Dosya Adı", 8, 236, 240, 120)
        RadioButton29 = Yeni(Of RadioButton)(GroupBox8, "Sıra No", 8, 18, 110, 22)
        RadioButton28 = Yeni(Of RadioButton)(GroupBox8, "Barkod", 8, 42, 110, 22)
        RadioButton27 = Yeni(Of RadioButton)(GroupBox8, "Pencere", 8, 66, 110, 22)
        Label5 = Yeni(Of Label)(GroupBox8, "Pencere No", 120, 18, 110, 20)
        TextBox3 = Yeni(Of TextBox)(GroupBox8, "0", 120, 40, 50, 22)
        TextBox14 = Yeni(Of TextBox)(GroupBox8, "0", 176, 40, 50, 22)
        Label4 = Yeni(Of Label)(GroupBox8, "Dosya adına ilave", 120, 66, 115, 20)
        TextBox11 = Yeni(Of TextBox)(GroupBox8, "", 120, 88, 110, 22)
        Label23 = Yeni(Of Label)(Panel1, "Kullanıcı", 8, 364, 150, 20)
        Button13 = Yeni(Of Button)(Panel1, "Değiştir", 160, 360, 88, 26)
        Button2 = Yeni(Of Button)(Panel1, "Oku", 8, 400, 240, 40)
        Button4 = Yeni(Of Button)(Panel1, "Ayarlar", 8, 446, 240, 30)
        Button7 = Yeni(Of Button)(Panel1, "Çıkış", 8, 482, 240, 30)
        PictureBox2 = Yeni(Of PictureBox)(Panel1, "", 8, 518, 76, 44)
        PictureBox3 = Yeni(Of PictureBox)(Panel1, "", 90, 518, 76, 44)
        PictureBox8 = Yeni(Of PictureBox)(Panel1, "", 172, 518, 76, 44)
        Grid1 = Yeni(Of Grid)(Panel2, "", 8, 8, 624, 420)
        List1 = Yeni(Of ListBox)(Panel2, "", 8, 436, 624, 126)
        Controls.Add(MenuStrip1)
        MainMenuStrip = MenuStrip1
    End Sub

    ''' <summary>
    ''' Start: the program folder, the arrays the modules index, the licence check as SifreAl makes
    ''' it (any result but -1 runs as DEMO), then the settings.
    ''' </summary>
    Private Sub Sek_Oku_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        AnaFolderAdi = Application.StartupPath
        ReDim ParcalamaSorulari(30)
        ReDim ArkaKirmizi(3), ArkaYesil(3), ArkaMavi(3), OnRenkID(3), OnRenk(3), OnKirmizi(3), OnYesil(3), OnMavi(3)
        ' The three colour slots start with the look the window opens with: its own background and
        ' black text (code 1), so that a first save keeps that look.
        For i = 1 To 3
            ArkaKirmizi(i) = BackColor.R : ArkaYesil(i) = BackColor.G : ArkaMavi(i) = BackColor.B : OnRenkID(i) = 1
        Next
        ReDim Parcalanacak(50, 1, 4)
        ReDim Optikler(10, 10)
        ReDim ToplamBarkodSayisi(50)
        ReDim FMTdeDogrulamaVar(1)
        ReDim KosulSaglandi(0)
        ' The decoders' marker for a blank answer and for a double mark.
        Bosluk = " "
        Hatali = "*"
        Dim anahtar1 As String = "", anahtar2 As String = ""
        If Dir(AnaFolderAdi & "\sys4104h.dll") <> "" Then
            FileOpen(1, AnaFolderAdi & "\sys4104h.dll", OpenMode.Input)
            If Not EOF(1) Then anahtar1 = LineInput(1)
            If Not EOF(1) Then anahtar2 = LineInput(1)
            FileClose(1)
        End If
        If CheckIt(anahtar1, anahtar2) <> -1 Then
            Demomu = 1
            Text = Text & " - DEMO"
        End If
        ' Formats and data files are in the program folder until the settings name other folders.
        fmt_yol = AnaFolderAdi
        ver_yol = AnaFolderAdi
        AyarYukle("markreader.ini")
    End Sub

    ''' <summary>
    ''' Lets the user pick a format file in fmt_yol and loads it; omr_dosya stays "" when cancelled.
    ''' </summary>
    Public Sub OMR_Ac()
        Dim Dialog As New OpenFileDialog
        Dialog.Filter = "FMT Dosyaları (*.fmt)|*.fmt|All Files (*.*)|*.*"
        Dialog.InitialDirectory = fmt_yol
        omr_dosya = ""
        If Dialog.ShowDialog() = DialogResult.OK Then FmtYukle(Dialog.FileName)
    End Sub

    ''' <summary>
    ''' Loads a format file. Values are separated by ";". A line "FMT;image parts;timing marks"
    ''' starts each format; each line of 23 values after it is one field, in the order assigned
    ''' below. Other lines are skipped.
    ''' </summary>
    Friend Sub FmtYukle(ByVal dosya As String)
        Dim satirlar() As String = IO.File.ReadAllLines(dosya)
        Dim F As Integer = 0, n As Integer, m As Integer = satirlar.Length
        ToplamFmtSayaci = satirlar.Count(Function(s) s.StartsWith("FMT;"))
        ReDim RowCounts(ToplamFmtSayaci), ParcaSayac(ToplamFmtSayaci), FMTdeDogrulamaVar(ToplamFmtSayaci), TimMarkSayi(ToplamFmtSayaci)
        ReDim DAdi(ToplamFmtSayaci, m), Goster(ToplamFmtSayaci, m), PSekil(ToplamFmtSayaci, m), VerticalFills(ToplamFmtSayaci, m), OnArka(ToplamFmtSayaci, m)
        ReDim Dsat1(ToplamFmtSayaci, m), Dsat2(ToplamFmtSayaci, m), Dsut1(ToplamFmtSayaci, m), Dsut2(ToplamFmtSayaci, m), Density1(ToplamFmtSayaci, m), Density2(ToplamFmtSayaci, m)
        ReDim SatInterval(ToplamFmtSayaci, m), SutInterval(ToplamFmtSayaci, m), Konv(ToplamFmtSayaci, m), UZUN(ToplamFmtSayaci, m), DAnaliz(ToplamFmtSayaci, m), Esik(ToplamFmtSayaci, m)
        ReDim Param1(ToplamFmtSayaci, m), Param2(ToplamFmtSayaci, m), Sabit(ToplamFmtSayaci, m), Artan(ToplamFmtSayaci, m), DogrulanacakAlan(ToplamFmtSayaci, m), Duracaz(ToplamFmtSayaci, m), Cozum(ToplamFmtSayaci, m)
        For Each satir In satirlar
            Dim d() As String = Split(satir, ";")
            If d(0) = "FMT" And UBound(d) >= 2 Then
                F = F + 1
                RowCounts(F) = 1
                ParcaSayac(F) = Val(d(1)) + 1
                TimMarkSayi(F) = Val(d(2))
            ElseIf F > 0 And UBound(d) >= 22 Then
                n = RowCounts(F)
                RowCounts(F) = n + 1
                DAdi(F, n) = d(0) : Goster(F, n) = d(1) : PSekil(F, n) = d(2) : VerticalFills(F, n) = d(3) : OnArka(F, n) = d(4)
                Dsat1(F, n) = Val(d(5)) : Dsat2(F, n) = Val(d(6)) : Dsut1(F, n) = Val(d(7)) : Dsut2(F, n) = Val(d(8))
                Density1(F, n) = Val(d(9)) : Density2(F, n) = Val(d(10)) : SatInterval(F, n) = Val(d(11)) : SutInterval(F, n) = Val(d(12))
                Konv(F, n) = d(13) : UZUN(F, n) = Val(d(14)) : DAnaliz(F, n) = d(15) : Esik(F, n) = d(16) : Param1(F, n) = d(17) : Param2(F, n) = d(18)
                Sabit(F, n) = d(19) : Artan(F, n) = d(20) : DogrulanacakAlan(F, n) = d(21) : Duracaz(F, n) = d(22)
                If d(21) = "1" Then FMTdeDogrulamaVar(F) = True
            End If
        Next
        omr_dosya = dosya
        fmt_adi = IO.Path.GetFileName(dosya)
        ComboBox1.Text = fmt_adi
    End Sub

    ''' <summary>
    ''' Read: loads a format when none is loaded, then feeds the hopper continuously as Form1 does and
    ''' decodes, checks and hands on each sheet. Runs on this thread, as the checks ask the operator.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        If omr_dosya = "" Then OMR_Ac()
        If omr_dosya = "" Then Exit Sub
        DursunKarari = False
        TepsiKarari = False
        Durbakiim = 0
        Dim MarkConf As SK_DV_MARK_CONF
        Dim ImgConf As New SK_DV_IMAGE_CONF_EX
        Dim BcrConf As New SK_DV_OPT_BCR_CONF_EX
        Dim iRet As Integer = SkDv_OpenSingle(hSkDevice)
        If iRet = 0 Then iRet = SkDv_ReqInit(hSkDevice)
        If iRet = 0 Then iRet = SkDv_GetMarkConf(hSkDevice, MarkConf)
        MarkConf.iBackSideReading = 1
        MarkConf.iColumns = SKDV_COL_MAX
        If iRet = 0 Then iRet = SkDv_SetMarkConf(hSkDevice, MarkConf)
        If iRet = 0 Then iRet = SkDv_GetImageConfEx(hSkDevice, ImgConf)
        If iRet = 0 Then
            ImgConf.Face(SKDV_FRONT).iEnable = SKDV_ENABLE
            ImgConf.Face(SKDV_FRONT).iEncoder = SKIM_ENCODE_JPEG
            iRet = SkDv_SetImageConfEx(hSkDevice, ImgConf)
        End If
        If iRet = 0 Then iRet = SkDv_GetBcrConfEx(hSkDevice, BcrConf)
        BcrConf.iScanningSide = IIf(BarkodVar, 3, 0)
        If iRet = 0 Then iRet = SkDv_SetBcrConfEx(hSkDevice, BcrConf)
        If iRet = 0 Then iRet = SkDv_ReqContFeedSheet(hSkDevice, SKDV_CONT_FEED_REQ_PE_CMD Or SKDV_CONT_FEED_REQ_LATE_STOP Or SKDV_CONT_FEED_REQ_LATE_REJECT, 1)
        If iRet = 0 Then
            Button2.Enabled = False
            Try
                Do While SkDv_IsContFeedDataFinished(hSkDevice) = 0
                    If SkDv_ExistDoneData(hSkDevice) <> 0 Then KagitOku()
                    Application.DoEvents()
                Loop
            Catch ex As Exception
                SkDv_ReqContFeed_Cancel(hSkDevice)
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
            Button2.Enabled = True
        End If
        If hSkDevice Then
            SkDv_Close(hSkDevice)
            hSkDevice = 0
        End If
        If iRet Then MsgBox("Status:0x" & Hex(iRet), MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' One sheet: marks of both faces (48 cells a row), barcodes, the front image; then isaretcoz and
    ''' GosterKontrol for every format. Only a sheet that passes them all is handed on.
    ''' </summary>
    Private Sub KagitOku()
        Dim Bilgi As New SK_DV_MARK_INFO
        Dim Boyut As Integer = 7440
        Dim Tip As Byte, Tampon(288) As Byte, Sayi As Integer
        SkDv_PrepareContData(hSkDevice)
        ReDim MarkingsOn(7440), MarkingsArka(7440), Barkod10lu(50)
        SkDv_GetContDataMarks(hSkDevice, SKDV_BACK, Bilgi, MarkingsArka(0), Boyut)
        Boyut = 7440
        SkDv_GetContDataMarks(hSkDevice, SKDV_FRONT, Bilgi, MarkingsOn(0), Boyut)
        MarkInfo.rows = Bilgi.iRows
        MarkInfo.columns = Bilgi.iColumns
        If BarkodVar Then SkDv_GetContDataBarcodesCount(hSkDevice, Sayi)
        For i = 1 To Math.Min(Sayi, 50)
            Boyut = 288
            If SkDv_GetContDataBarcodesData(hSkDevice, i, Tip, Tampon(0), Boyut) = 1 Then Barkod10lu(i) = System.Text.Encoding.Default.GetString(Tampon, 0, Boyut)
        Next
        Dim Resim As String = AnaFolderAdi & "\okunan.jpg"
        IO.File.Delete(Resim)
        SkDv_SaveContJpegImage(hSkDevice, SKDV_FRONT, Resim)
        Dim Gecti As Boolean = True
        For F = 1 To ToplamFmtSayaci
            FmtSayaci = F
            If isaretcoz() <> 0 Then Gecti = False
            If GosterKontrol() = 1 Or Not no_problem Then Gecti = False
        Next
        If Gecti Then Aktar(Resim)
        If DursunKarari Or Durbakiim = 1 Then SkDv_ReqContFeed_Cancel(hSkDevice)
    End Sub

    ''' <summary>
    ''' Hands a sheet on: a line in the data file (fields fitted to UZUN, or joined by Ayrac), a row
    ''' in Grid1 and, when a database is in use, InsertKomutu with the fields, the image parts, the
    ''' reading time and the whole image as its columns ask.
    ''' </summary>
    Private Sub Aktar(ByVal Resim As String)
        Dim Satir As String = ""
        Dim Degerler As New List(Of Object)
        For F = 1 To ToplamFmtSayaci
            For n = 1 To RowCounts(F) - 1
                If AyracKullanilsin Then
                    Satir = Satir & IIf(Degerler.Count > 0, Ayrac, "") & Cozum(F, n)
                Else
                    Satir = Satir & Microsoft.VisualBasic.Left(Cozum(F, n) & Space(UZUN(F, n)), UZUN(F, n))
                End If
                Degerler.Add(Cozum(F, n) & "")
            Next
        Next
        IO.File.AppendAllText(ver_yol & "\" & TextBox1.Text & "." & Uzanti, Satir & vbCrLf)
        Grid1.Cols = Degerler.Count
        Grid1.Rows = Grid1.Rows + 1
        For i = 0 To Degerler.Count - 1
            Grid1.CellText(Grid1.Rows - 1, i) = Degerler(i)
        Next
        If Not (SQLKullan Or OracleKullan) Then Exit Sub
        Dim Jpeg() As Byte = Nothing
        If IO.File.Exists(Resim) Then Jpeg = IO.File.ReadAllBytes(Resim)
        Dim k As Integer = 0
        For F = 1 To ToplamFmtSayaci
            For d = 1 To ParcaSayac(F) - 1
                Degerler.Add(Parca(Jpeg, k))
                k = k + 1
            Next
        Next
        If InStr(InsertKomutu, "OkumaZamani") Then Degerler.Add(Now)
        If InStr(InsertKomutu, "TumResim") Then Degerler.Add(If(Jpeg, DBNull.Value))
        If SQLKullan Then
            Dim Komut As New SqlClient.SqlCommand(InsertKomutu, SQLBaglantisiY)
            For i = 0 To Degerler.Count - 1
                Dim p = Komut.Parameters.AddWithValue("@SQLALAN" & (i + 1), Degerler(i))
                If IsDBNull(Degerler(i)) Then
                    p.SqlDbType = SqlDbType.VarBinary
                    p.Size = -1
                End If
            Next
            Komut.ExecuteNonQuery()
        End If
        If OracleKullan Then
            Dim Komut As New Oracle.DataAccess.Client.OracleCommand(InsertKomutu, OracleBaglantisi)
            For i = 0 To Degerler.Count - 1
                Komut.Parameters.Add("SQLALAN" & (i + 1), Degerler(i))
            Next
            Komut.ExecuteNonQuery()
        End If
    End Sub

    ''' <summary>
    ''' Image part k as JPEG bytes, cut from the sheet image by crop region k: left=top=width=height
    ''' in pixels, a width or height of 0 reaching the image's edge, so a region the template did not
    ''' give (zeros) is the whole image. DBNull without an image.
    ''' </summary>
    Private Function Parca(ByVal Jpeg() As Byte, ByVal k As Integer) As Object
        If Jpeg Is Nothing Then Return DBNull.Value
        Using Sayfa As New Bitmap(New IO.MemoryStream(Jpeg)), Kesit As New IO.MemoryStream
            Dim x As Integer = Parcalanacak(k, 1, 0), y As Integer = Parcalanacak(k, 1, 1)
            Dim w As Integer = Parcalanacak(k, 1, 2), h As Integer = Parcalanacak(k, 1, 3)
            If w = 0 Then w = Sayfa.Width - x
            If h = 0 Then h = Sayfa.Height - y
            Sayfa.Clone(New Rectangle(x, y, w, h), Imaging.PixelFormat.Format24bppRgb).Save(Kesit, Imaging.ImageFormat.Jpeg)
            Return Kesit.ToArray()
        End Using
    End Function

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        Ayarlar.Show()
    End Sub

    Private Sub Button7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button7.Click
        Application.Exit()
    End Sub
End Class

Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            MainForm = Global.sr8000hybrid.Sek_Oku
        End Sub
    End Class
End Namespace
