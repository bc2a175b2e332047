Partial Class Ayarlar
    Inherits System.Windows.Forms.Form

    Public WithEvents Command4 As System.Windows.Forms.Button
    Public WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Public WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Public WithEvents RadioButton41 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton40 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton35 As System.Windows.Forms.RadioButton
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Public WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents Frame4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Public WithEvents TextBox27 As System.Windows.Forms.TextBox
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Text1 As System.Windows.Forms.TextBox
    Public WithEvents Frame22 As System.Windows.Forms.GroupBox
    Public WithEvents _Option4_0 As System.Windows.Forms.RadioButton
    Public WithEvents _Option4_1 As System.Windows.Forms.RadioButton
    Public WithEvents Frame21 As System.Windows.Forms.GroupBox
    Public WithEvents Text10 As System.Windows.Forms.TextBox
    Public WithEvents Check9 As System.Windows.Forms.CheckBox
    Public WithEvents Frame13 As System.Windows.Forms.GroupBox
    Public WithEvents Text12 As System.Windows.Forms.TextBox
    Public WithEvents _Check5_4 As System.Windows.Forms.CheckBox
    Public WithEvents _Check5_3 As System.Windows.Forms.CheckBox
    Public WithEvents _Check5_2 As System.Windows.Forms.CheckBox
    Public WithEvents _Check5_1 As System.Windows.Forms.CheckBox
    Public WithEvents _Check5_0 As System.Windows.Forms.CheckBox
    Public WithEvents Text5 As System.Windows.Forms.TextBox
    Public WithEvents Check4 As System.Windows.Forms.CheckBox
    Public WithEvents _Label15_1 As System.Windows.Forms.Label
    Public WithEvents _Label15_0 As System.Windows.Forms.Label
    Public WithEvents Frame12 As System.Windows.Forms.GroupBox
    Public WithEvents Check3 As System.Windows.Forms.CheckBox
    Public WithEvents Frame10 As System.Windows.Forms.GroupBox
    Public WithEvents Check2 As System.Windows.Forms.CheckBox
    Public WithEvents Frame6 As System.Windows.Forms.GroupBox
    Public WithEvents _Option2_6 As System.Windows.Forms.RadioButton
    Public WithEvents _Option2_7 As System.Windows.Forms.RadioButton
    Public WithEvents Frame5 As System.Windows.Forms.GroupBox
    Public WithEvents _Option2_4 As System.Windows.Forms.RadioButton
    Public WithEvents _Option2_5 As System.Windows.Forms.RadioButton
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents _Option2_2 As System.Windows.Forms.RadioButton
    Public WithEvents _Option2_3 As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Public WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Public WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Public WithEvents RadioButton26 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton30 As System.Windows.Forms.RadioButton
    Public WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Public WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Public WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Public WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton11 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton12 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton13 As System.Windows.Forms.RadioButton
    Public WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox23 As System.Windows.Forms.GroupBox
    Public WithEvents RadioButton19 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton21 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton23 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton24 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Public WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Public WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Public WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Public WithEvents RadioButton14 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton20 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton22 As System.Windows.Forms.RadioButton
    Public WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Public WithEvents RadioButton15 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton16 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton17 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton18 As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Public WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox32 As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TextBox31 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TextBox30 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TextBox29 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TextBox28 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Public WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Public WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox25 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Public WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Public WithEvents RadioButton43 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton44 As System.Windows.Forms.RadioButton
    Public WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Public WithEvents RadioButton33 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton34 As System.Windows.Forms.RadioButton
    Public WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Public WithEvents RadioButton42 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton32 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton25 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton31 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox26 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox33 As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TextBox34 As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents TextBox35 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents TextBox36 As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents TextBox37 As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents TextBox38 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox39 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox40 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox41 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox42 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox43 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox44 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox45 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox46 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox47 As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Public WithEvents Label46 As System.Windows.Forms.Label
    Public WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents TextBox48 As System.Windows.Forms.TextBox
    Public WithEvents Label48 As System.Windows.Forms.Label
    Public WithEvents Label49 As System.Windows.Forms.Label
    Public WithEvents Label50 As System.Windows.Forms.Label
    Public WithEvents Label51 As System.Windows.Forms.Label
    Public WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents TextBox49 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox50 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox51 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox52 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox28 As System.Windows.Forms.GroupBox
    Public WithEvents RadioButton48 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton49 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton50 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton51 As System.Windows.Forms.RadioButton
    Public WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Public WithEvents GroupBox29 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton54 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton53 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton52 As System.Windows.Forms.RadioButton
    Public WithEvents TextBox53 As System.Windows.Forms.TextBox
    Public WithEvents TextBox54 As System.Windows.Forms.TextBox
    Public WithEvents Label53 As System.Windows.Forms.Label
    Public WithEvents Label54 As System.Windows.Forms.Label
    Public WithEvents Label55 As System.Windows.Forms.Label
    Public WithEvents TextBox55 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox30 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Public WithEvents RadioButton55 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton36 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton37 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton38 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton39 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Public WithEvents RadioButton45 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton46 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton47 As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Public WithEvents Label57 As System.Windows.Forms.Label
    Public WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Public WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Public WithEvents Label60 As System.Windows.Forms.Label
    Public WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents TextBox57 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox56 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Grid1 As Grid
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Public WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Public WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents GroupBox24 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox
    Public WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Public WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Grid2 As Grid
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents TextBox58 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox59 As System.Windows.Forms.TextBox
    Public WithEvents Label65 As System.Windows.Forms.Label
    Public WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents ComboBox11 As System.Windows.Forms.ComboBox
    Public WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents ComboBox13 As System.Windows.Forms.ComboBox
    Public WithEvents Label68 As System.Windows.Forms.Label
    Public WithEvents Label69 As System.Windows.Forms.Label
    Public WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents TextBox60 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox61 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox63 As System.Windows.Forms.TextBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents TextBox62 As System.Windows.Forms.TextBox
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents RadioButton56 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton57 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton58 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton59 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton60 As System.Windows.Forms.RadioButton
    Public WithEvents Picture2 As System.Windows.Forms.PictureBox
    Public WithEvents Picture1 As System.Windows.Forms.PictureBox
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label

    Public Sub New()
        InitializeComponent()
        ' The captions come from DilDegis in the current language.
        DilDegis()
    End Sub

    ''' <summary>
    ''' The layout: six tab pages in the order DilDegis captions them; texts left empty here are
    ''' set by DilDegis.
    ''' </summary>
    Private Sub InitializeComponent()
        ClientSize = New System.Drawing.Size(1000, 700)
        OpenFileDialog1 = New OpenFileDialog
        Timer1 = New System.Windows.Forms.Timer With {.Interval = 100}
        TabControl1 = Sek_Oku.Yeni(Of TabControl)(Me, "", 0, 0, 1000, 650)
        Button1 = Sek_Oku.Yeni(Of Button)(Me, "", 10, 660, 120, 30)
        Command4 = Sek_Oku.Yeni(Of Button)(Me, "", 140, 660, 120, 30)
        Label80 = Sek_Oku.Yeni(Of Label)(Me, "Kaydedildi", 280, 667, 200, 20)
        Label80.Visible = False
        TabPage1 = Sek_Oku.Yeni(Of TabPage)(TabControl1, "", 0, 0, 0, 0)
        TabPage2 = Sek_Oku.Yeni(Of TabPage)(TabControl1, "", 0, 0, 0, 0)
        TabPage3 = Sek_Oku.Yeni(Of TabPage)(TabControl1, "", 0, 0, 0, 0)
        TabPage4 = Sek_Oku.Yeni(Of TabPage)(TabControl1, "", 0, 0, 0, 0)
        TabPage5 = Sek_Oku.Yeni(Of TabPage)(TabControl1, "", 0, 0, 0, 0)
        TabPage6 = Sek_Oku.Yeni(Of TabPage)(TabControl1, "", 0, 0, 0, 0)

        ' 0 Genel
        Frame4 = Sek_Oku.Yeni(Of GroupBox)(TabPage1, "", 8, 8, 970, 580)
        Frame3 = Sek_Oku.Yeni(Of GroupBox)(Frame4, "", 10, 22, 220, 76)
        _Option2_2 = Sek_Oku.Yeni(Of RadioButton)(Frame3, "", 10, 20, 180, 22)
        _Option2_3 = Sek_Oku.Yeni(Of RadioButton)(Frame3, "", 10, 46, 180, 22)
        Frame5 = Sek_Oku.Yeni(Of GroupBox)(Frame4, "", 240, 22, 220, 76)
        _Option2_4 = Sek_Oku.Yeni(Of RadioButton)(Frame5, "", 10, 20, 180, 22)
        _Option2_5 = Sek_Oku.Yeni(Of RadioButton)(Frame5, "", 10, 46, 180, 22)
        Frame6 = Sek_Oku.Yeni(Of GroupBox)(Frame4, "", 470, 22, 220, 76)
        _Option2_6 = Sek_Oku.Yeni(Of RadioButton)(Frame6, "", 10, 20, 180, 22)
        _Option2_7 = Sek_Oku.Yeni(Of RadioButton)(Frame6, "", 10, 46, 180, 22)
        Frame22 = Sek_Oku.Yeni(Of GroupBox)(Frame4, "", 700, 22, 220, 76)
        _Option4_0 = Sek_Oku.Yeni(Of RadioButton)(Frame22, "Türkçe", 10, 20, 180, 22)
        _Option4_1 = Sek_Oku.Yeni(Of RadioButton)(Frame22, "English", 10, 46, 180, 22)
        GroupBox1 = Sek_Oku.Yeni(Of GroupBox)(Frame4, "", 10, 112, 220, 80)
        Label3 = Sek_Oku.Yeni(Of Label)(GroupBox1, "", 10, 22, 200, 20)
        Text1 = Sek_Oku.Yeni(Of TextBox)(GroupBox1, "", 10, 46, 80, 22)
        Frame21 = Sek_Oku.Yeni(Of GroupBox)(Frame4, "", 240, 112, 220, 80)
        Check9 = Sek_Oku.Yeni(Of CheckBox)(Frame21, "", 10, 22, 180, 22)
        Text10 = Sek_Oku.Yeni(Of TextBox)(Frame21, "", 10, 48, 40, 22)
        Frame10 = Sek_Oku.Yeni(Of GroupBox)(Frame4, "", 470, 112, 220, 80)
        Check2 = Sek_Oku.Yeni(Of CheckBox)(Frame10, "", 10, 22, 180, 22)
        Frame12 = Sek_Oku.Yeni(Of GroupBox)(Frame4, "", 700, 112, 220, 80)
        Check3 = Sek_Oku.Yeni(Of CheckBox)(Frame12, "", 10, 22, 180, 22)
        Frame13 = Sek_Oku.Yeni(Of GroupBox)(Frame4, "", 10, 208, 450, 196)
        Check4 = Sek_Oku.Yeni(Of CheckBox)(Frame13, "", 10, 22, 200, 22)
        _Label15_0 = Sek_Oku.Yeni(Of Label)(Frame13, "", 10, 52, 150, 20)
        Text5 = Sek_Oku.Yeni(Of TextBox)(Frame13, "", 170, 50, 60, 22)
        _Label15_1 = Sek_Oku.Yeni(Of Label)(Frame13, "", 10, 80, 150, 20)
        Text12 = Sek_Oku.Yeni(Of TextBox)(Frame13, "", 170, 78, 260, 22)
        _Check5_0 = Sek_Oku.Yeni(Of CheckBox)(Frame13, "", 10, 108, 200, 22)
        _Check5_1 = Sek_Oku.Yeni(Of CheckBox)(Frame13, "", 220, 108, 200, 22)
        _Check5_2 = Sek_Oku.Yeni(Of CheckBox)(Frame13, "", 10, 134, 200, 22)
        _Check5_3 = Sek_Oku.Yeni(Of CheckBox)(Frame13, "", 220, 134, 200, 22)
        _Check5_4 = Sek_Oku.Yeni(Of CheckBox)(Frame13, "", 10, 160, 200, 22)
        GroupBox20 = Sek_Oku.Yeni(Of GroupBox)(Frame4, "TCP/IP Port", 470, 208, 220, 76)
        TextBox27 = Sek_Oku.Yeni(Of TextBox)(GroupBox20, "", 10, 30, 100, 22)
        GroupBox31 = Sek_Oku.Yeni(Of GroupBox)(Frame4, "Besleme", 700, 208, 250, 110)
        CheckBox3 = Sek_Oku.Yeni(Of CheckBox)(GroupBox31, "Elle Besleme", 10, 22, 200, 22)
        Label1 = Sek_Oku.Yeni(Of Label)(GroupBox31, "Zaman Aşımı (sn)", 10, 54, 130, 20)
        TextBox2 = Sek_Oku.Yeni(Of TextBox)(GroupBox31, "", 150, 52, 60, 22)
        GroupBox32 = Sek_Oku.Yeni(Of GroupBox)(Frame4, "", 10, 418, 450, 140)
        RadioButton63 = Sek_Oku.Yeni(Of RadioButton)(GroupBox32, "", 10, 20, 300, 22)
        RadioButton64 = Sek_Oku.Yeni(Of RadioButton)(GroupBox32, "", 10, 46, 300, 22)
        Label79 = Sek_Oku.Yeni(Of Label)(GroupBox32, "", 10, 78, 120, 20)
        TextBox69 = Sek_Oku.Yeni(Of TextBox)(GroupBox32, "", 140, 76, 60, 22)
        CheckBox20 = Sek_Oku.Yeni(Of CheckBox)(GroupBox32, "", 10, 106, 300, 22)

        ' 1 Tarayıcı
        GroupBox11 = Sek_Oku.Yeni(Of GroupBox)(TabPage2, "", 8, 8, 640, 586)
        GroupBox2 = Sek_Oku.Yeni(Of GroupBox)(GroupBox11, "", 10, 20, 200, 150)
        RadioButton2 = Sek_Oku.Yeni(Of RadioButton)(GroupBox2, "Tip 0", 10, 20, 90, 22)
        RadioButton1 = Sek_Oku.Yeni(Of RadioButton)(GroupBox2, "Tip 1", 10, 44, 90, 22)
        RadioButton3 = Sek_Oku.Yeni(Of RadioButton)(GroupBox2, "Tip 2", 10, 68, 90, 22)
        RadioButton4 = Sek_Oku.Yeni(Of RadioButton)(GroupBox2, "Tip 3", 10, 92, 90, 22)
        RadioButton5 = Sek_Oku.Yeni(Of RadioButton)(GroupBox2, "Tip 4", 10, 116, 90, 22)
        Label11 = Sek_Oku.Yeni(Of Label)(GroupBox2, "", 105, 20, 90, 20)
        TextBox13 = Sek_Oku.Yeni(Of TextBox)(GroupBox2, "", 105, 44, 50, 22)
        GroupBox10 = Sek_Oku.Yeni(Of GroupBox)(GroupBox11, "", 220, 20, 200, 76)
        RadioButton30 = Sek_Oku.Yeni(Of RadioButton)(GroupBox10, "", 10, 20, 180, 22)
        RadioButton26 = Sek_Oku.Yeni(Of RadioButton)(GroupBox10, "", 10, 46, 180, 22)
        GroupBox3 = Sek_Oku.Yeni(Of GroupBox)(GroupBox11, "", 220, 110, 200, 100)
        RadioButton10 = Sek_Oku.Yeni(Of RadioButton)(GroupBox3, "", 10, 20, 180, 22)
        RadioButton8 = Sek_Oku.Yeni(Of RadioButton)(GroupBox3, "", 10, 44, 180, 22)
        RadioButton6 = Sek_Oku.Yeni(Of RadioButton)(GroupBox3, "", 10, 68, 180, 22)
        GroupBox4 = Sek_Oku.Yeni(Of GroupBox)(GroupBox11, "", 430, 20, 95, 150)
        RadioButton13 = Sek_Oku.Yeni(Of RadioButton)(GroupBox4, "300", 10, 20, 75, 22)
        RadioButton12 = Sek_Oku.Yeni(Of RadioButton)(GroupBox4, "200", 10, 44, 75, 22)
        RadioButton11 = Sek_Oku.Yeni(Of RadioButton)(GroupBox4, "150", 10, 68, 75, 22)
        RadioButton9 = Sek_Oku.Yeni(Of RadioButton)(GroupBox4, "100", 10, 92, 75, 22)
        RadioButton7 = Sek_Oku.Yeni(Of RadioButton)(GroupBox4, "75", 10, 116, 75, 22)
        GroupBox14 = Sek_Oku.Yeni(Of GroupBox)(GroupBox11, "dpi", 535, 20, 95, 150)
        RadioButton55 = Sek_Oku.Yeni(Of RadioButton)(GroupBox14, "600", 10, 20, 75, 22)
        RadioButton39 = Sek_Oku.Yeni(Of RadioButton)(GroupBox14, "300", 10, 44, 75, 22)
        RadioButton38 = Sek_Oku.Yeni(Of RadioButton)(GroupBox14, "200", 10, 68, 75, 22)
        RadioButton37 = Sek_Oku.Yeni(Of RadioButton)(GroupBox14, "150", 10, 92, 75, 22)
        RadioButton36 = Sek_Oku.Yeni(Of RadioButton)(GroupBox14, "100", 10, 116, 75, 22)
        GroupBox5 = Sek_Oku.Yeni(Of GroupBox)(GroupBox11, "", 10, 186, 200, 126)
        RadioButton18 = Sek_Oku.Yeni(Of RadioButton)(GroupBox5, "0°", 10, 20, 180, 22)
        RadioButton17 = Sek_Oku.Yeni(Of RadioButton)(GroupBox5, "90°", 10, 44, 180, 22)
        RadioButton16 = Sek_Oku.Yeni(Of RadioButton)(GroupBox5, "180°", 10, 68, 180, 22)
        RadioButton15 = Sek_Oku.Yeni(Of RadioButton)(GroupBox5, "270°", 10, 92, 180, 22)
        GroupBox6 = Sek_Oku.Yeni(Of GroupBox)(GroupBox11, "", 220, 222, 200, 126)
        RadioButton22 = Sek_Oku.Yeni(Of RadioButton)(GroupBox6, "", 10, 20, 180, 22)
        RadioButton20 = Sek_Oku.Yeni(Of RadioButton)(GroupBox6, "", 10, 44, 180, 22)
        RadioButton14 = Sek_Oku.Yeni(Of RadioButton)(GroupBox6, "", 10, 68, 180, 22)
        CheckBox6 = Sek_Oku.Yeni(Of CheckBox)(GroupBox6, "", 10, 94, 180, 22)
        GroupBox12 = Sek_Oku.Yeni(Of GroupBox)(GroupBox11, "Mod", 430, 186, 200, 126)
        RadioButton25 = Sek_Oku.Yeni(Of RadioButton)(GroupBox12, "", 10, 20, 180, 22)
        RadioButton31 = Sek_Oku.Yeni(Of RadioButton)(GroupBox12, "", 10, 44, 180, 22)
        RadioButton32 = Sek_Oku.Yeni(Of RadioButton)(GroupBox12, "", 10, 68, 180, 22)
        RadioButton42 = Sek_Oku.Yeni(Of RadioButton)(GroupBox12, "", 10, 92, 180, 22)
        GroupBox9 = Sek_Oku.Yeni(Of GroupBox)(GroupBox11, "", 10, 364, 250, 150)
        Label9 = Sek_Oku.Yeni(Of Label)(GroupBox9, "", 10, 20, 120, 20)
        Label10 = Sek_Oku.Yeni(Of Label)(GroupBox9, "", 180, 20, 120, 20)
        TextBox3 = Sek_Oku.Yeni(Of TextBox)(GroupBox9, "", 10, 44, 50, 22)
        Label5 = Sek_Oku.Yeni(Of Label)(GroupBox9, "", 65, 46, 110, 20)
        TextBox4 = Sek_Oku.Yeni(Of TextBox)(GroupBox9, "", 180, 44, 50, 22)
        TextBox6 = Sek_Oku.Yeni(Of TextBox)(GroupBox9, "", 10, 70, 50, 22)
        Label6 = Sek_Oku.Yeni(Of Label)(GroupBox9, "", 65, 72, 110, 20)
        TextBox5 = Sek_Oku.Yeni(Of TextBox)(GroupBox9, "", 180, 70, 50, 22)
        TextBox8 = Sek_Oku.Yeni(Of TextBox)(GroupBox9, "", 10, 96, 50, 22)
        Label7 = Sek_Oku.Yeni(Of Label)(GroupBox9, "", 65, 98, 110, 20)
        TextBox7 = Sek_Oku.Yeni(Of TextBox)(GroupBox9, "", 180, 96, 50, 22)
        TextBox10 = Sek_Oku.Yeni(Of TextBox)(GroupBox9, "", 10, 122, 50, 22)
        Label8 = Sek_Oku.Yeni(Of Label)(GroupBox9, "", 65, 124, 110, 20)
        TextBox9 = Sek_Oku.Yeni(Of TextBox)(GroupBox9, "", 180, 122, 50, 22)
        GroupBox15 = Sek_Oku.Yeni(Of GroupBox)(GroupBox11, "", 270, 364, 180, 100)
        RadioButton47 = Sek_Oku.Yeni(Of RadioButton)(GroupBox15, "0", 10, 20, 170, 22)
        RadioButton46 = Sek_Oku.Yeni(Of RadioButton)(GroupBox15, "1", 10, 44, 170, 22)
        RadioButton45 = Sek_Oku.Yeni(Of RadioButton)(GroupBox15, "2", 10, 68, 170, 22)
        GroupBox30 = Sek_Oku.Yeni(Of GroupBox)(GroupBox11, "", 270, 478, 360, 56)
        CheckBox15 = Sek_Oku.Yeni(Of CheckBox)(GroupBox30, "", 10, 20, 340, 22)
        CheckBox21 = Sek_Oku.Yeni(Of CheckBox)(GroupBox11, "", 270, 548, 360, 22)
        GroupBox7 = Sek_Oku.Yeni(Of GroupBox)(TabPage2, "", 656, 8, 330, 586)
        GroupBox23 = Sek_Oku.Yeni(Of GroupBox)(GroupBox7, "", 10, 20, 150, 126)
        RadioButton24 = Sek_Oku.Yeni(Of RadioButton)(GroupBox23, "", 10, 20, 130, 22)
        RadioButton23 = Sek_Oku.Yeni(Of RadioButton)(GroupBox23, "", 10, 44, 130, 22)
        RadioButton21 = Sek_Oku.Yeni(Of RadioButton)(GroupBox23, "", 10, 68, 130, 22)
        RadioButton19 = Sek_Oku.Yeni(Of RadioButton)(GroupBox23, "", 10, 92, 130, 22)
        GroupBox22 = Sek_Oku.Yeni(Of GroupBox)(GroupBox7, "", 170, 20, 150, 126)
        Label2 = Sek_Oku.Yeni(Of Label)(GroupBox22, "", 10, 22, 80, 20)
        TextBox1 = Sek_Oku.Yeni(Of TextBox)(GroupBox22, "", 95, 20, 40, 22)
        Label29 = Sek_Oku.Yeni(Of Label)(GroupBox22, "", 10, 52, 80, 20)
        TextBox26 = Sek_Oku.Yeni(Of TextBox)(GroupBox22, "", 95, 50, 40, 22)
        GroupBox24 = Sek_Oku.Yeni(Of GroupBox)(GroupBox7, "", 10, 156, 310, 126)
        CheckBox7 = Sek_Oku.Yeni(Of CheckBox)(GroupBox24, "Code 39", 10, 20, 200, 22)
        CheckBox8 = Sek_Oku.Yeni(Of CheckBox)(GroupBox24, "Code 128", 10, 44, 200, 22)
        CheckBox9 = Sek_Oku.Yeni(Of CheckBox)(GroupBox24, "", 10, 68, 200, 22)
        CheckBox10 = Sek_Oku.Yeni(Of CheckBox)(GroupBox24, "", 10, 92, 200, 22)
        GroupBox28 = Sek_Oku.Yeni(Of GroupBox)(GroupBox7, "Dropout", 10, 292, 310, 126)
        RadioButton51 = Sek_Oku.Yeni(Of RadioButton)(GroupBox28, "0", 10, 20, 200, 22)
        RadioButton50 = Sek_Oku.Yeni(Of RadioButton)(GroupBox28, "1", 10, 44, 200, 22)
        RadioButton49 = Sek_Oku.Yeni(Of RadioButton)(GroupBox28, "2", 10, 68, 200, 22)
        RadioButton48 = Sek_Oku.Yeni(Of RadioButton)(GroupBox28, "3", 10, 92, 200, 22)
        Label52 = Sek_Oku.Yeni(Of Label)(GroupBox7, "", 10, 432, 120, 20)
        ComboBox3 = Sek_Oku.Yeni(Of ComboBox)(GroupBox7, "", 140, 430, 170, 22)
        GroupBox16 = Sek_Oku.Yeni(Of GroupBox)(GroupBox7, "", 10, 462, 310, 110)
        CheckBox1 = Sek_Oku.Yeni(Of CheckBox)(GroupBox16, "", 10, 20, 140, 22)
        CheckBox2 = Sek_Oku.Yeni(Of CheckBox)(GroupBox16, "Dursun", 160, 20, 140, 22)
        RadioButton35 = Sek_Oku.Yeni(Of RadioButton)(GroupBox16, "", 10, 48, 140, 22)
        RadioButton40 = Sek_Oku.Yeni(Of RadioButton)(GroupBox16, "", 160, 48, 140, 22)
        RadioButton41 = Sek_Oku.Yeni(Of RadioButton)(GroupBox16, "", 10, 76, 140, 22)
        Button4 = Sek_Oku.Yeni(Of Button)(GroupBox16, "", 160, 74, 40, 24)
        Button4.Visible = False

        ' 2 Diğer
        GroupBox17 = Sek_Oku.Yeni(Of GroupBox)(TabPage3, "", 8, 8, 480, 110)
        CheckBox4 = Sek_Oku.Yeni(Of CheckBox)(GroupBox17, "", 10, 20, 200, 22)
        Label13 = Sek_Oku.Yeni(Of Label)(GroupBox17, "", 10, 50, 150, 20)
        TextBox15 = Sek_Oku.Yeni(Of TextBox)(GroupBox17, "", 10, 74, 360, 22)
        Button5 = Sek_Oku.Yeni(Of Button)(GroupBox17, "", 380, 72, 80, 26)
        GroupBox25 = Sek_Oku.Yeni(Of GroupBox)(TabPage3, "Şablon", 496, 8, 480, 110)
        Button2 = Sek_Oku.Yeni(Of Button)(GroupBox25, "", 10, 20, 90, 26)
        ComboBox1 = Sek_Oku.Yeni(Of ComboBox)(GroupBox25, "", 110, 22, 250, 22)
        Button3 = Sek_Oku.Yeni(Of Button)(GroupBox25, "", 10, 58, 90, 26)
        ComboBox2 = Sek_Oku.Yeni(Of ComboBox)(GroupBox25, "", 110, 60, 250, 22)
        TextBox12 = Sek_Oku.Yeni(Of TextBox)(GroupBox25, "", 370, 60, 100, 22)
        GroupBox18 = Sek_Oku.Yeni(Of GroupBox)(TabPage3, "", 8, 126, 480, 176)
        Label14 = Sek_Oku.Yeni(Of Label)(GroupBox18, "", 10, 24, 45, 20) : TextBox16 = Sek_Oku.Yeni(Of TextBox)(GroupBox18, "", 60, 22, 60, 22)
        Label15 = Sek_Oku.Yeni(Of Label)(GroupBox18, "", 10, 52, 45, 20) : TextBox17 = Sek_Oku.Yeni(Of TextBox)(GroupBox18, "", 60, 50, 60, 22)
        Label16 = Sek_Oku.Yeni(Of Label)(GroupBox18, "", 10, 80, 45, 20) : TextBox18 = Sek_Oku.Yeni(Of TextBox)(GroupBox18, "", 60, 78, 60, 22)
        Label17 = Sek_Oku.Yeni(Of Label)(GroupBox18, "", 10, 108, 45, 20) : TextBox19 = Sek_Oku.Yeni(Of TextBox)(GroupBox18, "", 60, 106, 60, 22)
        Label18 = Sek_Oku.Yeni(Of Label)(GroupBox18, "", 10, 136, 45, 20) : TextBox20 = Sek_Oku.Yeni(Of TextBox)(GroupBox18, "", 60, 134, 60, 22)
        Label19 = Sek_Oku.Yeni(Of Label)(GroupBox18, "", 165, 24, 45, 20) : TextBox21 = Sek_Oku.Yeni(Of TextBox)(GroupBox18, "", 215, 22, 60, 22)
        Label20 = Sek_Oku.Yeni(Of Label)(GroupBox18, "", 165, 52, 45, 20) : TextBox22 = Sek_Oku.Yeni(Of TextBox)(GroupBox18, "", 215, 50, 60, 22)
        Label21 = Sek_Oku.Yeni(Of Label)(GroupBox18, "", 165, 80, 45, 20) : TextBox23 = Sek_Oku.Yeni(Of TextBox)(GroupBox18, "", 215, 78, 60, 22)
        Label22 = Sek_Oku.Yeni(Of Label)(GroupBox18, "", 165, 108, 45, 20) : TextBox24 = Sek_Oku.Yeni(Of TextBox)(GroupBox18, "", 215, 106, 60, 22)
        Label23 = Sek_Oku.Yeni(Of Label)(GroupBox18, "", 165, 136, 45, 20) : TextBox25 = Sek_Oku.Yeni(Of TextBox)(GroupBox18, "", 215, 134, 60, 22)
        Label24 = Sek_Oku.Yeni(Of Label)(GroupBox18, "", 320, 24, 45, 20) : TextBox28 = Sek_Oku.Yeni(Of TextBox)(GroupBox18, "", 370, 22, 60, 22)
        Label25 = Sek_Oku.Yeni(Of Label)(GroupBox18, "", 320, 52, 45, 20) : TextBox29 = Sek_Oku.Yeni(Of TextBox)(GroupBox18, "", 370, 50, 60, 22)
        Label26 = Sek_Oku.Yeni(Of Label)(GroupBox18, "", 320, 80, 45, 20) : TextBox30 = Sek_Oku.Yeni(Of TextBox)(GroupBox18, "", 370, 78, 60, 22)
        Label27 = Sek_Oku.Yeni(Of Label)(GroupBox18, "", 320, 108, 45, 20) : TextBox31 = Sek_Oku.Yeni(Of TextBox)(GroupBox18, "", 370, 106, 60, 22)
        Label28 = Sek_Oku.Yeni(Of Label)(GroupBox18, "", 320, 136, 45, 20) : TextBox32 = Sek_Oku.Yeni(Of TextBox)(GroupBox18, "", 370, 134, 60, 22)
        GroupBox26 = Sek_Oku.Yeni(Of GroupBox)(TabPage3, "", 496, 126, 480, 262)
        Label44 = Sek_Oku.Yeni(Of Label)(GroupBox26, "", 10, 24, 45, 20) : TextBox47 = Sek_Oku.Yeni(Of TextBox)(GroupBox26, "", 60, 22, 60, 22)
        Label43 = Sek_Oku.Yeni(Of Label)(GroupBox26, "", 10, 52, 45, 20) : TextBox46 = Sek_Oku.Yeni(Of TextBox)(GroupBox26, "", 60, 50, 60, 22)
        Label42 = Sek_Oku.Yeni(Of Label)(GroupBox26, "", 10, 80, 45, 20) : TextBox45 = Sek_Oku.Yeni(Of TextBox)(GroupBox26, "", 60, 78, 60, 22)
        Label41 = Sek_Oku.Yeni(Of Label)(GroupBox26, "", 10, 108, 45, 20) : TextBox44 = Sek_Oku.Yeni(Of TextBox)(GroupBox26, "", 60, 106, 60, 22)
        Label40 = Sek_Oku.Yeni(Of Label)(GroupBox26, "", 10, 136, 45, 20) : TextBox43 = Sek_Oku.Yeni(Of TextBox)(GroupBox26, "", 60, 134, 60, 22)
        Label39 = Sek_Oku.Yeni(Of Label)(GroupBox26, "", 165, 24, 45, 20) : TextBox42 = Sek_Oku.Yeni(Of TextBox)(GroupBox26, "", 215, 22, 60, 22)
        Label38 = Sek_Oku.Yeni(Of Label)(GroupBox26, "", 165, 52, 45, 20) : TextBox41 = Sek_Oku.Yeni(Of TextBox)(GroupBox26, "", 215, 50, 60, 22)
        Label37 = Sek_Oku.Yeni(Of Label)(GroupBox26, "", 165, 80, 45, 20) : TextBox40 = Sek_Oku.Yeni(Of TextBox)(GroupBox26, "", 215, 78, 60, 22)
        Label36 = Sek_Oku.Yeni(Of Label)(GroupBox26, "", 165, 108, 45, 20) : TextBox39 = Sek_Oku.Yeni(Of TextBox)(GroupBox26, "", 215, 106, 60, 22)
        Label35 = Sek_Oku.Yeni(Of Label)(GroupBox26, "", 165, 136, 45, 20) : TextBox38 = Sek_Oku.Yeni(Of TextBox)(GroupBox26, "", 215, 134, 60, 22)
        Label34 = Sek_Oku.Yeni(Of Label)(GroupBox26, "", 320, 24, 45, 20) : TextBox37 = Sek_Oku.Yeni(Of TextBox)(GroupBox26, "", 370, 22, 60, 22)
        Label33 = Sek_Oku.Yeni(Of Label)(GroupBox26, "", 320, 52, 45, 20) : TextBox36 = Sek_Oku.Yeni(Of TextBox)(GroupBox26, "", 370, 50, 60, 22)
        Label32 = Sek_Oku.Yeni(Of Label)(GroupBox26, "", 320, 80, 45, 20) : TextBox35 = Sek_Oku.Yeni(Of TextBox)(GroupBox26, "", 370, 78, 60, 22)
        Label31 = Sek_Oku.Yeni(Of Label)(GroupBox26, "", 320, 108, 45, 20) : TextBox34 = Sek_Oku.Yeni(Of TextBox)(GroupBox26, "", 370, 106, 60, 22)
        Label30 = Sek_Oku.Yeni(Of Label)(GroupBox26, "", 320, 136, 45, 20) : TextBox33 = Sek_Oku.Yeni(Of TextBox)(GroupBox26, "", 370, 134, 60, 22)
        Label45 = Sek_Oku.Yeni(Of Label)(GroupBox26, "", 10, 170, 45, 20)
        TextBox48 = Sek_Oku.Yeni(Of TextBox)(GroupBox26, "", 60, 168, 40, 22)
        Label46 = Sek_Oku.Yeni(Of Label)(GroupBox26, "", 110, 170, 150, 20)
        Button6 = Sek_Oku.Yeni(Of Button)(GroupBox26, "", 270, 166, 100, 26)
        Label47 = Sek_Oku.Yeni(Of Label)(GroupBox26, "", 440, 170, 30, 20)
        TextBox49 = Sek_Oku.Yeni(Of TextBox)(GroupBox26, "", 10, 202, 40, 22) : Label51 = Sek_Oku.Yeni(Of Label)(GroupBox26, "", 55, 204, 170, 20)
        TextBox50 = Sek_Oku.Yeni(Of TextBox)(GroupBox26, "", 240, 202, 40, 22) : Label50 = Sek_Oku.Yeni(Of Label)(GroupBox26, "", 285, 204, 170, 20)
        TextBox51 = Sek_Oku.Yeni(Of TextBox)(GroupBox26, "", 10, 230, 40, 22) : Label49 = Sek_Oku.Yeni(Of Label)(GroupBox26, "", 55, 232, 170, 20)
        TextBox52 = Sek_Oku.Yeni(Of TextBox)(GroupBox26, "", 240, 230, 40, 22) : Label48 = Sek_Oku.Yeni(Of Label)(GroupBox26, "", 285, 232, 170, 20)
        GroupBox19 = Sek_Oku.Yeni(Of GroupBox)(TabPage3, "", 8, 310, 480, 136)
        CheckBox5 = Sek_Oku.Yeni(Of CheckBox)(GroupBox19, "", 10, 20, 200, 22)
        Label71 = Sek_Oku.Yeni(Of Label)(GroupBox19, "", 10, 50, 120, 20)
        TextBox62 = Sek_Oku.Yeni(Of TextBox)(GroupBox19, "", 140, 48, 60, 22)
        Label72 = Sek_Oku.Yeni(Of Label)(GroupBox19, "", 10, 78, 120, 20)
        TextBox63 = Sek_Oku.Yeni(Of TextBox)(GroupBox19, "", 140, 76, 60, 22)
        CheckBox13 = Sek_Oku.Yeni(Of CheckBox)(GroupBox19, "", 10, 104, 440, 22)
        GroupBox21 = Sek_Oku.Yeni(Of GroupBox)(TabPage3, "", 8, 456, 150, 76)
        RadioButton44 = Sek_Oku.Yeni(Of RadioButton)(GroupBox21, "", 10, 20, 130, 22)
        RadioButton43 = Sek_Oku.Yeni(Of RadioButton)(GroupBox21, "", 10, 46, 130, 22)
        GroupBox13 = Sek_Oku.Yeni(Of GroupBox)(TabPage3, "", 166, 456, 150, 76)
        RadioButton34 = Sek_Oku.Yeni(Of RadioButton)(GroupBox13, "", 10, 20, 130, 22)
        RadioButton33 = Sek_Oku.Yeni(Of RadioButton)(GroupBox13, "", 10, 46, 130, 22)
        Label55 = Sek_Oku.Yeni(Of Label)(TabPage3, "", 330, 462, 150, 20)
        TextBox55 = Sek_Oku.Yeni(Of TextBox)(TabPage3, "", 330, 486, 50, 22)
        GroupBox29 = Sek_Oku.Yeni(Of GroupBox)(TabPage3, "", 496, 410, 480, 150)
        RadioButton52 = Sek_Oku.Yeni(Of RadioButton)(GroupBox29, "", 10, 20, 210, 22)
        RadioButton53 = Sek_Oku.Yeni(Of RadioButton)(GroupBox29, "", 10, 44, 210, 22)
        RadioButton54 = Sek_Oku.Yeni(Of RadioButton)(GroupBox29, "", 10, 68, 210, 22)
        RadioButton61 = Sek_Oku.Yeni(Of RadioButton)(GroupBox29, "", 10, 92, 210, 22)
        RadioButton62 = Sek_Oku.Yeni(Of RadioButton)(GroupBox29, "", 10, 116, 210, 22)
        Label54 = Sek_Oku.Yeni(Of Label)(GroupBox29, "", 240, 22, 100, 20)
        TextBox54 = Sek_Oku.Yeni(Of TextBox)(GroupBox29, "", 350, 20, 50, 22)
        Label53 = Sek_Oku.Yeni(Of Label)(GroupBox29, "", 240, 50, 100, 20)
        TextBox53 = Sek_Oku.Yeni(Of TextBox)(GroupBox29, "", 350, 48, 50, 22)
        CheckBox11 = Sek_Oku.Yeni(Of CheckBox)(GroupBox29, "", 240, 80, 200, 22)

        ' 3 SQL
        Label56 = Sek_Oku.Yeni(Of Label)(TabPage4, "", 10, 14, 180, 20)
        ComboBox4 = Sek_Oku.Yeni(Of ComboBox)(TabPage4, "", 200, 12, 260, 22)
        Button7 = Sek_Oku.Yeni(Of Button)(TabPage4, "", 470, 10, 220, 26)
        Label60 = Sek_Oku.Yeni(Of Label)(TabPage4, "", 10, 44, 180, 20)
        TextBox56 = Sek_Oku.Yeni(Of TextBox)(TabPage4, "", 200, 42, 260, 22)
        Label59 = Sek_Oku.Yeni(Of Label)(TabPage4, "", 10, 74, 180, 20)
        TextBox57 = Sek_Oku.Yeni(Of TextBox)(TabPage4, "", 200, 72, 260, 22)
        Button12 = Sek_Oku.Yeni(Of Button)(TabPage4, "", 470, 70, 220, 26)
        Label57 = Sek_Oku.Yeni(Of Label)(TabPage4, "", 10, 104, 180, 20)
        ComboBox5 = Sek_Oku.Yeni(Of ComboBox)(TabPage4, "", 200, 102, 260, 22)
        Button13 = Sek_Oku.Yeni(Of Button)(TabPage4, "", 470, 100, 220, 26)
        Label58 = Sek_Oku.Yeni(Of Label)(TabPage4, "", 10, 134, 180, 20)
        ComboBox6 = Sek_Oku.Yeni(Of ComboBox)(TabPage4, "", 200, 132, 260, 22)
        Button11 = Sek_Oku.Yeni(Of Button)(TabPage4, "", 470, 130, 220, 26)
        Button10 = Sek_Oku.Yeni(Of Button)(TabPage4, "", 700, 130, 220, 26)
        Label61 = Sek_Oku.Yeni(Of Label)(TabPage4, "", 10, 164, 180, 20)
        ComboBox7 = Sek_Oku.Yeni(Of ComboBox)(TabPage4, "", 200, 162, 260, 22)
        Label62 = Sek_Oku.Yeni(Of Label)(TabPage4, "", 10, 194, 180, 20)
        ComboBox8 = Sek_Oku.Yeni(Of ComboBox)(TabPage4, "", 200, 192, 260, 22)
        CheckBox16 = Sek_Oku.Yeni(Of CheckBox)(TabPage4, "", 470, 164, 300, 22)
        CheckBox17 = Sek_Oku.Yeni(Of CheckBox)(TabPage4, "", 470, 192, 300, 22)
        CheckBox12 = Sek_Oku.Yeni(Of CheckBox)(TabPage4, "", 10, 222, 500, 22)
        Grid1 = Sek_Oku.Yeni(Of Grid)(TabPage4, "", 10, 254, 970, 330)
        ListBox1 = Sek_Oku.Yeni(Of ListBox)(TabPage4, "", 940, 10, 40, 40)
        ListBox1.Visible = False

        ' 4 Oracle
        Label65 = Sek_Oku.Yeni(Of Label)(TabPage5, "", 10, 14, 180, 20)
        TextBox59 = Sek_Oku.Yeni(Of TextBox)(TabPage5, "", 200, 12, 260, 22)
        Label66 = Sek_Oku.Yeni(Of Label)(TabPage5, "", 10, 44, 180, 20)
        TextBox58 = Sek_Oku.Yeni(Of TextBox)(TabPage5, "", 200, 42, 260, 22)
        Label69 = Sek_Oku.Yeni(Of Label)(TabPage5, "", 10, 74, 180, 20)
        ComboBox13 = Sek_Oku.Yeni(Of ComboBox)(TabPage5, "", 200, 72, 260, 22)
        Button9 = Sek_Oku.Yeni(Of Button)(TabPage5, "", 470, 70, 220, 26)
        Label70 = Sek_Oku.Yeni(Of Label)(TabPage5, "Port", 10, 104, 180, 20)
        TextBox60 = Sek_Oku.Yeni(Of TextBox)(TabPage5, "", 200, 102, 80, 22)
        Button8 = Sek_Oku.Yeni(Of Button)(TabPage5, "", 470, 100, 220, 26)
        Label68 = Sek_Oku.Yeni(Of Label)(TabPage5, "", 10, 134, 180, 20)
        TextBox61 = Sek_Oku.Yeni(Of TextBox)(TabPage5, "", 200, 132, 260, 22)
        Label67 = Sek_Oku.Yeni(Of Label)(TabPage5, "", 10, 164, 180, 20)
        ComboBox11 = Sek_Oku.Yeni(Of ComboBox)(TabPage5, "", 200, 162, 260, 22)
        Button14 = Sek_Oku.Yeni(Of Button)(TabPage5, "", 470, 160, 220, 26)
        Button15 = Sek_Oku.Yeni(Of Button)(TabPage5, "", 700, 160, 220, 26)
        Label64 = Sek_Oku.Yeni(Of Label)(TabPage5, "", 10, 194, 180, 20)
        ComboBox10 = Sek_Oku.Yeni(Of ComboBox)(TabPage5, "", 200, 192, 260, 22)
        Label63 = Sek_Oku.Yeni(Of Label)(TabPage5, "", 10, 224, 180, 20)
        ComboBox9 = Sek_Oku.Yeni(Of ComboBox)(TabPage5, "", 200, 222, 260, 22)
        Grid2 = Sek_Oku.Yeni(Of Grid)(TabPage5, "", 10, 254, 970, 330)
        ListBox2 = Sek_Oku.Yeni(Of ListBox)(TabPage5, "", 940, 10, 40, 40)
        ListBox2.Visible = False

        ' 5 Özelleştirme
        _Label1_0 = Sek_Oku.Yeni(Of Label)(TabPage6, "", 10, 10, 250, 20)
        Picture1 = Sek_Oku.Yeni(Of PictureBox)(TabPage6, "", 10, 34, 256, 160)
        ' A colour chart, whose pixels the colour picking reads: hues across, light to dark down.
        Dim tablo As New Bitmap(256, 160)
        For x = 0 To 255
            Dim h As Double = x * 6 / 256
            ' The pure hue: red, green and blue each rise, hold and fall across the chart.
            Dim ton = {Math.Abs(h - 3) - 1, 2 - Math.Abs(h - 2), 2 - Math.Abs(h - 4)}.Select(Function(k) Math.Max(0, Math.Min(1, k))).ToArray()
            For y = 0 To 159
                ' The top half runs from white to the hue, the bottom half from the hue to black.
                Dim l As Double = 1 - y / 159
                Dim p = ton.Select(Function(c) CInt(255 * If(l < 0.5, c * 2 * l, 1 - (1 - c) * (2 - 2 * l)))).ToArray()
                tablo.SetPixel(x, y, Color.FromArgb(p(0), p(1), p(2)))
            Next
        Next
        Picture1.Image = tablo
        Picture1.BorderStyle = BorderStyle.FixedSingle
        Picture2 = Sek_Oku.Yeni(Of PictureBox)(TabPage6, "", 280, 34, 200, 160)
        Label73 = Sek_Oku.Yeni(Of Label)(TabPage6, "", 280, 200, 200, 20)
        Label74 = Sek_Oku.Yeni(Of Label)(TabPage6, "", 500, 40, 90, 20)
        TextBox64 = Sek_Oku.Yeni(Of TextBox)(TabPage6, "", 600, 38, 50, 22)
        Label75 = Sek_Oku.Yeni(Of Label)(TabPage6, "", 500, 70, 90, 20)
        TextBox65 = Sek_Oku.Yeni(Of TextBox)(TabPage6, "", 600, 68, 50, 22)
        Label76 = Sek_Oku.Yeni(Of Label)(TabPage6, "", 500, 100, 90, 20)
        TextBox66 = Sek_Oku.Yeni(Of TextBox)(TabPage6, "", 600, 98, 50, 22)
        Command2 = Sek_Oku.Yeni(Of Button)(TabPage6, "", 10, 230, 250, 28)
        Button16 = Sek_Oku.Yeni(Of Button)(TabPage6, "", 10, 264, 250, 28)
        Button17 = Sek_Oku.Yeni(Of Button)(TabPage6, "", 10, 298, 250, 28)
        Frame2 = Sek_Oku.Yeni(Of GroupBox)(TabPage6, "Yazı Rengi", 280, 230, 200, 150)
        RadioButton56 = Sek_Oku.Yeni(Of RadioButton)(Frame2, "", 10, 20, 180, 22)
        RadioButton57 = Sek_Oku.Yeni(Of RadioButton)(Frame2, "", 10, 44, 180, 22)
        RadioButton58 = Sek_Oku.Yeni(Of RadioButton)(Frame2, "", 10, 68, 180, 22)
        RadioButton59 = Sek_Oku.Yeni(Of RadioButton)(Frame2, "", 10, 92, 180, 22)
        RadioButton60 = Sek_Oku.Yeni(Of RadioButton)(Frame2, "", 10, 116, 180, 22)
        GroupBox27 = Sek_Oku.Yeni(Of GroupBox)(TabPage6, "", 500, 230, 320, 110)
        CheckBox18 = Sek_Oku.Yeni(Of CheckBox)(GroupBox27, "", 10, 20, 250, 22)
        Label78 = Sek_Oku.Yeni(Of Label)(GroupBox27, "", 10, 50, 100, 20)
        TextBox68 = Sek_Oku.Yeni(Of TextBox)(GroupBox27, "", 120, 48, 150, 22)
        Label77 = Sek_Oku.Yeni(Of Label)(GroupBox27, "", 10, 78, 100, 20)
        TextBox67 = Sek_Oku.Yeni(Of TextBox)(GroupBox27, "", 120, 76, 150, 22)
        Label81 = Sek_Oku.Yeni(Of Label)(TabPage6, "", 10, 402, 220, 20)
        TextBox70 = Sek_Oku.Yeni(Of TextBox)(TabPage6, "", 240, 400, 400, 22)
        CheckBox14 = Sek_Oku.Yeni(Of CheckBox)(TabPage6, "Hassasiyet", 10, 432, 300, 22)
    End Sub
End Class
