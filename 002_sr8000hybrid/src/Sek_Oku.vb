''' <summary>
''' The main reading window. The modules address its default instance as Sek_Oku.
''' </summary>
Public Class Sek_Oku
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents MenuBaglan As ToolStripMenuItem
    Friend WithEvents MenuResimler As ToolStripMenuItem
    Friend WithEvents MenuSifreAl As ToolStripMenuItem
    Friend WithEvents MenuTarayici As ToolStripMenuItem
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

    Private Function Yeni(Of T As {Control, New})(ByVal ebeveyn As Control, ByVal metin As String, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As T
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
        MenuBaglan = New ToolStripMenuItem("Veritabanı Bağlantısı")
        MenuResimler = New ToolStripMenuItem("Resimleri Boyutlandır")
        MenuSifreAl = New ToolStripMenuItem("Şifre Al")
        MenuTarayici = New ToolStripMenuItem("Tarayıcı Örneği")
        MenuStrip1.Items.AddRange(New ToolStripItem() {MenuBaglan, MenuResimler, MenuSifreAl, MenuTarayici})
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
        AyarYukle("markreader.ini")
    End Sub

    ''' <summary>
    ''' Lets the user pick a format file and loads it (issue "Format file and Read").
    ''' </summary>
    Public Sub OMR_Ac()
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        Ayarlar.Show()
    End Sub

    Private Sub Button7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button7.Click
        Application.Exit()
    End Sub

    Private Sub MenuBaglan_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuBaglan.Click
        frmBaglan.Show()
    End Sub

    Private Sub MenuResimler_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuResimler.Click
        frmResimler.Show()
    End Sub

    Private Sub MenuSifreAl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuSifreAl.Click
        SifreAl.ShowDialog()
    End Sub

    Private Sub MenuTarayici_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuTarayici.Click
        Form1.Show()
    End Sub
End Class

Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            MainForm = Global.sr8000hybrid.Sek_Oku
        End Sub
    End Class
End Namespace
