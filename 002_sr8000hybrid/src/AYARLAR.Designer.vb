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

    Public Sub New()
        InitializeComponent()
        ' The captions come from DilDegis in the current language.
        DilDegis()
    End Sub

    Private Function Yeni(Of T As {Control, New})(ByVal ebeveyn As Control, ByVal metin As String, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As T
        Dim c As New T
        c.Text = metin
        c.SetBounds(x, y, w, h)
        ebeveyn.Controls.Add(c)
        Return c
    End Function

    ''' <summary>
    ''' The layout: six tab pages in the order DilDegis captions them; texts left empty here are
    ''' set by DilDegis.
    ''' </summary>
    Private Sub InitializeComponent()
        ClientSize = New System.Drawing.Size(1000, 700)
        OpenFileDialog1 = New OpenFileDialog
        Timer1 = New System.Windows.Forms.Timer With {.Interval = 100}
        TabControl1 = Yeni(Of TabControl)(Me, "", 0, 0, 1000, 650)
        Button1 = Yeni(Of Button)(Me, "", 10, 660, 120, 30)
        Command4 = Yeni(Of Button)(Me, "", 140, 660, 120, 30)
        Label80 = Yeni(Of Label)(Me, "Kaydedildi", 280, 667, 200, 20)
        Label80.Visible = False
        TabPage1 = Yeni(Of TabPage)(TabControl1, "", 0, 0, 0, 0)
        TabPage2 = Yeni(Of TabPage)(TabControl1, "", 0, 0, 0, 0)
        TabPage3 = Yeni(Of TabPage)(TabControl1, "", 0, 0, 0, 0)
        TabPage4 = Yeni(Of TabPage)(TabControl1, "", 0, 0, 0, 0)
        TabPage5 = Yeni(Of TabPage)(TabControl1, "", 0, 0, 0, 0)
        TabPage6 = Yeni(Of TabPage)(TabControl1, "", 0, 0, 0, 0)

        ' 0 Genel
        Frame4 = Yeni(Of GroupBox)(TabPage1, "", 8, 8, 970, 580)
        Frame3 = Yeni(Of GroupBox)(Frame4, "", 10, 22, 220, 76)
        _Option2_2 = Yeni(Of RadioButton)(Frame3, "", 10, 20, 180, 22)
        _Option2_3 = Yeni(Of RadioButton)(Frame3, "", 10, 46, 180, 22)
        Frame5 = Yeni(Of GroupBox)(Frame4, "", 240, 22, 220, 76)
        _Option2_4 = Yeni(Of RadioButton)(Frame5, "", 10, 20, 180, 22)
        _Option2_5 = Yeni(Of RadioButton)(Frame5, "", 10, 46, 180, 22)
        Frame6 = Yeni(Of GroupBox)(Frame4, "", 470, 22, 220, 76)
        _Option2_6 = Yeni(Of RadioButton)(Frame6, "", 10, 20, 180, 22)
        _Option2_7 = Yeni(Of RadioButton)(Frame6, "", 10, 46, 180, 22)
        Frame22 = Yeni(Of GroupBox)(Frame4, "", 700, 22, 220, 76)
        _Option4_0 = Yeni(Of RadioButton)(Frame22, "Türkçe", 10, 20, 180, 22)
        _Option4_1 = Yeni(Of RadioButton)(Frame22, "English", 10, 46, 180, 22)
        GroupBox1 = Yeni(Of GroupBox)(Frame4, "", 10, 112, 220, 80)
        Label3 = Yeni(Of Label)(GroupBox1, "", 10, 22, 200, 20)
        Text1 = Yeni(Of TextBox)(GroupBox1, "", 10, 46, 80, 22)
        Frame21 = Yeni(Of GroupBox)(Frame4, "", 240, 112, 220, 80)
        Check9 = Yeni(Of CheckBox)(Frame21, "", 10, 22, 180, 22)
        Text10 = Yeni(Of TextBox)(Frame21, "", 10, 48, 40, 22)
        Frame10 = Yeni(Of GroupBox)(Frame4, "", 470, 112, 220, 80)
        Check2 = Yeni(Of CheckBox)(Frame10, "", 10, 22, 180, 22)
        Frame12 = Yeni(Of GroupBox)(Frame4, "", 700, 112, 220, 80)
        Check3 = Yeni(Of CheckBox)(Frame12, "", 10, 22, 180, 22)
        Frame13 = Yeni(Of GroupBox)(Frame4, "", 10, 208, 450, 196)
        Check4 = Yeni(Of CheckBox)(Frame13, "", 10, 22, 200, 22)
        _Label15_0 = Yeni(Of Label)(Frame13, "", 10, 52, 150, 20)
        Text5 = Yeni(Of TextBox)(Frame13, "", 170, 50, 60, 22)
        _Label15_1 = Yeni(Of Label)(Frame13, "", 10, 80, 150, 20)
        Text12 = Yeni(Of TextBox)(Frame13, "", 170, 78, 260, 22)
        _Check5_0 = Yeni(Of CheckBox)(Frame13, "", 10, 108, 200, 22)
        _Check5_1 = Yeni(Of CheckBox)(Frame13, "", 220, 108, 200, 22)
        _Check5_2 = Yeni(Of CheckBox)(Frame13, "", 10, 134, 200, 22)
        _Check5_3 = Yeni(Of CheckBox)(Frame13, "", 220, 134, 200, 22)
        _Check5_4 = Yeni(Of CheckBox)(Frame13, "", 10, 160, 200, 22)
        GroupBox20 = Yeni(Of GroupBox)(Frame4, "TCP/IP Port", 470, 208, 220, 76)
        TextBox27 = Yeni(Of TextBox)(GroupBox20, "", 10, 30, 100, 22)
        GroupBox31 = Yeni(Of GroupBox)(Frame4, "Besleme", 700, 208, 250, 110)
        CheckBox3 = Yeni(Of CheckBox)(GroupBox31, "Elle Besleme", 10, 22, 200, 22)
        Label1 = Yeni(Of Label)(GroupBox31, "Zaman Aşımı (sn)", 10, 54, 130, 20)
        TextBox2 = Yeni(Of TextBox)(GroupBox31, "", 150, 52, 60, 22)
        GroupBox32 = Yeni(Of GroupBox)(Frame4, "", 10, 418, 450, 140)
        RadioButton63 = Yeni(Of RadioButton)(GroupBox32, "", 10, 20, 300, 22)
        RadioButton64 = Yeni(Of RadioButton)(GroupBox32, "", 10, 46, 300, 22)
        Label79 = Yeni(Of Label)(GroupBox32, "", 10, 78, 120, 20)
        TextBox69 = Yeni(Of TextBox)(GroupBox32, "", 140, 76, 60, 22)
        CheckBox20 = Yeni(Of CheckBox)(GroupBox32, "", 10, 106, 300, 22)

        ' 1 Tarayıcı
        GroupBox11 = Yeni(Of GroupBox)(TabPage2, "", 8, 8, 640, 586)
        GroupBox2 = Yeni(Of GroupBox)(GroupBox11, "", 10, 20, 200, 150)
        RadioButton2 = Yeni(Of RadioButton)(GroupBox2, "Tip 0", 10, 20, 90, 22)
        RadioButton1 = Yeni(Of RadioButton)(GroupBox2, "Tip 1", 10, 44, 90, 22)
        RadioButton3 = Yeni(Of RadioButton)(GroupBox2, "Tip 2", 10, 68, 90, 22)
        RadioButton4 = Yeni(Of RadioButton)(GroupBox2, "Tip 3", 10, 92, 90, 22)
        RadioButton5 = Yeni(Of RadioButton)(GroupBox2, "Tip 4", 10, 116, 90, 22)
        Label11 = Yeni(Of Label)(GroupBox2, "", 105, 20, 90, 20)
        TextBox13 = Yeni(Of TextBox)(GroupBox2, "", 105, 44, 50, 22)
        GroupBox10 = Yeni(Of GroupBox)(GroupBox11, "", 220, 20, 200, 76)
        RadioButton30 = Yeni(Of RadioButton)(GroupBox10, "", 10, 20, 180, 22)
        RadioButton26 = Yeni(Of RadioButton)(GroupBox10, "", 10, 46, 180, 22)
        GroupBox3 = Yeni(Of GroupBox)(GroupBox11, "", 220, 110, 200, 100)
        RadioButton10 = Yeni(Of RadioButton)(GroupBox3, "", 10, 20, 180, 22)
        RadioButton8 = Yeni(Of RadioButton)(GroupBox3, "", 10, 44, 180, 22)
        RadioButton6 = Yeni(Of RadioButton)(GroupBox3, "", 10, 68, 180, 22)
        GroupBox4 = Yeni(Of GroupBox)(GroupBox11, "", 430, 20, 95, 150)
        RadioButton13 = Yeni(Of RadioButton)(GroupBox4, "300", 10, 20, 75, 22)
        RadioButton12 = Yeni(Of RadioButton)(GroupBox4, "200", 10, 44, 75, 22)
        RadioButton11 = Yeni(Of RadioButton)(GroupBox4, "150", 10, 68, 75, 22)
        RadioButton9 = Yeni(Of RadioButton)(GroupBox4, "100", 10, 92, 75, 22)
        RadioButton7 = Yeni(Of RadioButton)(GroupBox4, "75", 10, 116, 75, 22)
        GroupBox14 = Yeni(Of GroupBox)(GroupBox11, "dpi", 535, 20, 95, 150)
        RadioButton55 = Yeni(Of RadioButton)(GroupBox14, "600", 10, 20, 75, 22)
        RadioButton39 = Yeni(Of RadioButton)(GroupBox14, "300", 10, 44, 75, 22)
        RadioButton38 = Yeni(Of RadioButton)(GroupBox14, "200", 10, 68, 75, 22)
        RadioButton37 = Yeni(Of RadioButton)(GroupBox14, "150", 10, 92, 75, 22)
        RadioButton36 = Yeni(Of RadioButton)(GroupBox14, "100", 10, 116, 75, 22)
        GroupBox5 = Yeni(Of GroupBox)(GroupBox11, "", 10, 186, 200, 126)
        RadioButton18 = Yeni(Of RadioButton)(GroupBox5, "0°", 10, 20, 180, 22)
        RadioButton17 = Yeni(Of RadioButton)(GroupBox5, "90°", 10, 44, 180, 22)
        RadioButton16 = Yeni(Of RadioButton)(GroupBox5, "180°", 10, 68, 180, 22)
        RadioButton15 = Yeni(Of RadioButton)(GroupBox5, "270°", 10, 92, 180, 22)
        GroupBox6 = Yeni(Of GroupBox)(GroupBox11, "", 220, 222, 200, 126)
        RadioButton22 = Yeni(Of RadioButton)(GroupBox6, "", 10, 20, 180, 22)
        RadioButton20 = Yeni(Of RadioButton)(GroupBox6, "", 10, 44, 180, 22)
        RadioButton14 = Yeni(Of RadioButton)(GroupBox6, "", 10, 68, 180, 22)
        CheckBox6 = Yeni(Of CheckBox)(GroupBox6, "", 10, 94, 180, 22)
        GroupBox12 = Yeni(Of GroupBox)(GroupBox11, "Mod", 430, 186, 200, 126)
        RadioButton25 = Yeni(Of RadioButton)(GroupBox12, "", 10, 20, 180, 22)
        RadioButton31 = Yeni(Of RadioButton)(GroupBox12, "", 10, 44, 180, 22)
        RadioButton32 = Yeni(Of RadioButton)(GroupBox12, "", 10, 68, 180, 22)
        RadioButton42 = Yeni(Of RadioButton)(GroupBox12, "", 10, 92, 180, 22)
        GroupBox9 = Yeni(Of GroupBox)(GroupBox11, "", 10, 364, 250, 150)
        Label9 = Yeni(Of Label)(GroupBox9, "", 10, 20, 120, 20)
        Label10 = Yeni(Of Label)(GroupBox9, "", 180, 20, 120, 20)
        TextBox3 = Yeni(Of TextBox)(GroupBox9, "", 10, 44, 50, 22)
        Label5 = Yeni(Of Label)(GroupBox9, "", 65, 46, 110, 20)
        TextBox4 = Yeni(Of TextBox)(GroupBox9, "", 180, 44, 50, 22)
        TextBox6 = Yeni(Of TextBox)(GroupBox9, "", 10, 70, 50, 22)
        Label6 = Yeni(Of Label)(GroupBox9, "", 65, 72, 110, 20)
        TextBox5 = Yeni(Of TextBox)(GroupBox9, "", 180, 70, 50, 22)
        TextBox8 = Yeni(Of TextBox)(GroupBox9, "", 10, 96, 50, 22)
        Label7 = Yeni(Of Label)(GroupBox9, "", 65, 98, 110, 20)
        TextBox7 = Yeni(Of TextBox)(GroupBox9, "", 180, 96, 50, 22)
        TextBox10 = Yeni(Of TextBox)(GroupBox9, "", 10, 122, 50, 22)
        Label8 = Yeni(Of Label)(GroupBox9, "", 65, 124, 110, 20)
        TextBox9 = Yeni(Of TextBox)(GroupBox9, "", 180, 122, 50, 22)
        GroupBox15 = Yeni(Of GroupBox)(GroupBox11, "", 270, 364, 180, 100)
        RadioButton47 = Yeni(Of RadioButton)(GroupBox15, "0", 10, 20, 170, 22)
        RadioButton46 = Yeni(Of RadioButton)(GroupBox15, "1", 10, 44, 170, 22)
        RadioButton45 = Yeni(Of RadioButton)(GroupBox15, "2", 10, 68, 170, 22)
        GroupBox30 = Yeni(Of GroupBox)(GroupBox11, "", 270, 478, 360, 56)
        CheckBox15 = Yeni(Of CheckBox)(GroupBox30, "", 10, 20, 340, 22)
        CheckBox21 = Yeni(Of CheckBox)(GroupBox11, "", 270, 548, 360, 22)
        GroupBox7 = Yeni(Of GroupBox)(TabPage2, "", 656, 8, 330, 586)
        GroupBox23 = Yeni(Of GroupBox)(GroupBox7, "", 10, 20, 150, 126)
        RadioButton24 = Yeni(Of RadioButton)(GroupBox23, "", 10, 20, 130, 22)
        RadioButton23 = Yeni(Of RadioButton)(GroupBox23, "", 10, 44, 130, 22)
        RadioButton21 = Yeni(Of RadioButton)(GroupBox23, "", 10, 68, 130, 22)
        RadioButton19 = Yeni(Of RadioButton)(GroupBox23, "", 10, 92, 130, 22)
        GroupBox22 = Yeni(Of GroupBox)(GroupBox7, "", 170, 20, 150, 126)
        Label2 = Yeni(Of Label)(GroupBox22, "", 10, 22, 80, 20)
        TextBox1 = Yeni(Of TextBox)(GroupBox22, "", 95, 20, 40, 22)
        Label29 = Yeni(Of Label)(GroupBox22, "", 10, 52, 80, 20)
        TextBox26 = Yeni(Of TextBox)(GroupBox22, "", 95, 50, 40, 22)
        GroupBox24 = Yeni(Of GroupBox)(GroupBox7, "", 10, 156, 310, 126)
        CheckBox7 = Yeni(Of CheckBox)(GroupBox24, "Code 39", 10, 20, 200, 22)
        CheckBox8 = Yeni(Of CheckBox)(GroupBox24, "Code 128", 10, 44, 200, 22)
        CheckBox9 = Yeni(Of CheckBox)(GroupBox24, "", 10, 68, 200, 22)
        CheckBox10 = Yeni(Of CheckBox)(GroupBox24, "", 10, 92, 200, 22)
        GroupBox28 = Yeni(Of GroupBox)(GroupBox7, "Dropout", 10, 292, 310, 126)
        RadioButton51 = Yeni(Of RadioButton)(GroupBox28, "0", 10, 20, 200, 22)
        RadioButton50 = Yeni(Of RadioButton)(GroupBox28, "1", 10, 44, 200, 22)
        RadioButton49 = Yeni(Of RadioButton)(GroupBox28, "2", 10, 68, 200, 22)
        RadioButton48 = Yeni(Of RadioButton)(GroupBox28, "3", 10, 92, 200, 22)
        Label52 = Yeni(Of Label)(GroupBox7, "", 10, 432, 120, 20)
        ComboBox3 = Yeni(Of ComboBox)(GroupBox7, "", 140, 430, 170, 22)
        GroupBox16 = Yeni(Of GroupBox)(GroupBox7, "", 10, 462, 310, 110)
        CheckBox1 = Yeni(Of CheckBox)(GroupBox16, "", 10, 20, 140, 22)
        CheckBox2 = Yeni(Of CheckBox)(GroupBox16, "Dursun", 160, 20, 140, 22)
        RadioButton35 = Yeni(Of RadioButton)(GroupBox16, "", 10, 48, 140, 22)
        RadioButton40 = Yeni(Of RadioButton)(GroupBox16, "", 160, 48, 140, 22)
        RadioButton41 = Yeni(Of RadioButton)(GroupBox16, "", 10, 76, 140, 22)
        Button4 = Yeni(Of Button)(GroupBox16, "", 160, 74, 40, 24)
        Button4.Visible = False

        ' 2 Diğer
        GroupBox17 = Yeni(Of GroupBox)(TabPage3, "", 8, 8, 480, 110)
        CheckBox4 = Yeni(Of CheckBox)(GroupBox17, "", 10, 20, 200, 22)
        Label13 = Yeni(Of Label)(GroupBox17, "", 10, 50, 150, 20)
        TextBox15 = Yeni(Of TextBox)(GroupBox17, "", 10, 74, 360, 22)
        Button5 = Yeni(Of Button)(GroupBox17, "", 380, 72, 80, 26)
        GroupBox25 = Yeni(Of GroupBox)(TabPage3, "Şablon", 496, 8, 480, 110)
        Button2 = Yeni(Of Button)(GroupBox25, "", 10, 20, 90, 26)
        ComboBox1 = Yeni(Of ComboBox)(GroupBox25, "", 110, 22, 250, 22)
        Button3 = Yeni(Of Button)(GroupBox25, "", 10, 58, 90, 26)
        ComboBox2 = Yeni(Of ComboBox)(GroupBox25, "", 110, 60, 250, 22)
        TextBox12 = Yeni(Of TextBox)(GroupBox25, "", 370, 60, 100, 22)
        GroupBox18 = Yeni(Of GroupBox)(TabPage3, "", 8, 126, 480, 176)
        Label14 = Yeni(Of Label)(GroupBox18, "", 10, 24, 45, 20) : TextBox16 = Yeni(Of TextBox)(GroupBox18, "", 60, 22, 60, 22)
        Label15 = Yeni(Of Label)(GroupBox18, "", 10, 52, 45, 20) : TextBox17 = Yeni(Of TextBox)(GroupBox18, "", 60, 50, 60, 22)
        Label16 = Yeni(Of Label)(GroupBox18, "", 10, 80, 45, 20) : TextBox18 = Yeni(Of TextBox)(GroupBox18, "", 60, 78, 60, 22)
        Label17 = Yeni(Of Label)(GroupBox18, "", 10, 108, 45, 20) : TextBox19 = Yeni(Of TextBox)(GroupBox18, "", 60, 106, 60, 22)
        Label18 = Yeni(Of Label)(GroupBox18, "", 10, 136, 45, 20) : TextBox20 = Yeni(Of TextBox)(GroupBox18, "", 60, 134, 60, 22)
        Label19 = Yeni(Of Label)(GroupBox18, "", 165, 24, 45, 20) : TextBox21 = Yeni(Of TextBox)(GroupBox18, "", 215, 22, 60, 22)
        Label20 = Yeni(Of Label)(GroupBox18, "", 165, 52, 45, 20) : TextBox22 = Yeni(Of TextBox)(GroupBox18, "", 215, 50, 60, 22)
        Label21 = Yeni(Of Label)(GroupBox18, "", 165, 80, 45, 20) : TextBox23 = Yeni(Of TextBox)(GroupBox18, "", 215, 78, 60, 22)
        Label22 = Yeni(Of Label)(GroupBox18, "", 165, 108, 45, 20) : TextBox24 = Yeni(Of TextBox)(GroupBox18, "", 215, 106, 60, 22)
        Label23 = Yeni(Of Label)(GroupBox18, "", 165, 136, 45, 20) : TextBox25 = Yeni(Of TextBox)(GroupBox18, "", 215, 134, 60, 22)
        Label24 = Yeni(Of Label)(GroupBox18, "", 320, 24, 45, 20) : TextBox28 = Yeni(Of TextBox)(GroupBox18, "", 370, 22, 60, 22)
        Label25 = Yeni(Of Label)(GroupBox18, "", 320, 52, 45, 20) : TextBox29 = Yeni(Of TextBox)(GroupBox18, "", 370, 50, 60, 22)
        Label26 = Yeni(Of Label)(GroupBox18, "", 320, 80, 45, 20) : TextBox30 = Yeni(Of TextBox)(GroupBox18, "", 370, 78, 60, 22)
        Label27 = Yeni(Of Label)(GroupBox18, "", 320, 108, 45, 20) : TextBox31 = Yeni(Of TextBox)(GroupBox18, "", 370, 106, 60, 22)
        Label28 = Yeni(Of Label)(GroupBox18, "", 320, 136, 45, 20) : TextBox32 = Yeni(Of TextBox)(GroupBox18, "", 370, 134, 60, 22)
        GroupBox26 = Yeni(Of GroupBox)(TabPage3, "", 496, 126, 480, 262)
        Label44 = Yeni(Of Label)(GroupBox26, "", 10, 24, 45, 20) : TextBox47 = Yeni(Of TextBox)(GroupBox26, "", 60, 22, 60, 22)
        Label43 = Yeni(Of Label)(GroupBox26, "", 10, 52, 45, 20) : TextBox46 = Yeni(Of TextBox)(GroupBox26, "", 60, 50, 60, 22)
        Label42 = Yeni(Of Label)(GroupBox26, "", 10, 80, 45, 20) : TextBox45 = Yeni(Of TextBox)(GroupBox26, "", 60, 78, 60, 22)
        Label41 = Yeni(Of Label)(GroupBox26, "", 10, 108, 45, 20) : TextBox44 = Yeni(Of TextBox)(GroupBox26, "", 60, 106, 60, 22)
        Label40 = Yeni(Of Label)(GroupBox26, "", 10, 136, 45, 20) : TextBox43 = Yeni(Of TextBox)(GroupBox26, "", 60, 134, 60, 22)
        Label39 = Yeni(Of Label)(GroupBox26, "", 165, 24, 45, 20) : TextBox42 = Yeni(Of TextBox)(GroupBox26, "", 215, 22, 60, 22)
        Label38 = Yeni(Of Label)(GroupBox26, "", 165, 52, 45, 20) : TextBox41 = Yeni(Of TextBox)(GroupBox26, "", 215, 50, 60, 22)
        Label37 = Yeni(Of Label)(GroupBox26, "", 165, 80, 45, 20) : TextBox40 = Yeni(Of TextBox)(GroupBox26, "", 215, 78, 60, 22)
        Label36 = Yeni(Of Label)(GroupBox26, "", 165, 108, 45, 20) : TextBox39 = Yeni(Of TextBox)(GroupBox26, "", 215, 106, 60, 22)
        Label35 = Yeni(Of Label)(GroupBox26, "", 165, 136, 45, 20) : TextBox38 = Yeni(Of TextBox)(GroupBox26, "", 215, 134, 60, 22)
        Label34 = Yeni(Of Label)(GroupBox26, "", 320, 24, 45, 20) : TextBox37 = Yeni(Of TextBox)(GroupBox26, "", 370, 22, 60, 22)
        Label33 = Yeni(Of Label)(GroupBox26, "", 320, 52, 45, 20) : TextBox36 = Yeni(Of TextBox)(GroupBox26, "", 370, 50, 60, 22)
        Label32 = Yeni(Of Label)(GroupBox26, "", 320, 80, 45, 20) : TextBox35 = Yeni(Of TextBox)(GroupBox26, "", 370, 78, 60, 22)
        Label31 = Yeni(Of Label)(GroupBox26, "", 320, 108, 45, 20) : TextBox34 = Yeni(Of TextBox)(GroupBox26, "", 370, 106, 60, 22)
        Label30 = Yeni(Of Label)(GroupBox26, "", 320, 136, 45, 20) : TextBox33 = Yeni(Of TextBox)(GroupBox26, "", 370, 134, 60, 22)
        Label45 = Yeni(Of Label)(GroupBox26, "", 10, 170, 45, 20)
        TextBox48 = Yeni(Of TextBox)(GroupBox26, "", 60, 168, 40, 22)
        Label46 = Yeni(Of Label)(GroupBox26, "", 110, 170, 150, 20)
        Button6 = Yeni(Of Button)(GroupBox26, "", 270, 166, 100, 26)
        Label47 = Yeni(Of Label)(GroupBox26, "", 440, 170, 30, 20)
        TextBox49 = Yeni(Of TextBox)(GroupBox26, "", 10, 202, 40, 22) : Label51 = Yeni(Of Label)(GroupBox26, "", 55, 204, 170, 20)
        TextBox50 = Yeni(Of TextBox)(GroupBox26, "", 240, 202, 40, 22) : Label50 = Yeni(Of Label)(GroupBox26, "", 285, 204, 170, 20)
        TextBox51 = Yeni(Of TextBox)(GroupBox26, "", 10, 230, 40, 22) : Label49 = Yeni(Of Label)(GroupBox26, "", 55, 232, 170, 20)
        TextBox52 = Yeni(Of TextBox)(GroupBox26, "", 240, 230, 40, 22) : Label48 = Yeni(Of Label)(GroupBox26, "", 285, 232, 170, 20)
        GroupBox19 = Yeni(Of GroupBox)(TabPage3, "", 8, 310, 480, 136)
        CheckBox5 = Yeni(Of CheckBox)(GroupBox19, "", 10, 20, 200, 22)
        Label71 = Yeni(Of Label)(GroupBox19, "", 10, 50, 120, 20)
        TextBox62 = Yeni(Of TextBox)(GroupBox19, "", 140, 48, 60, 22)
        Label72 = Yeni(Of Label)(GroupBox19, "", 10, 78, 120, 20)
        TextBox63 = Yeni(Of TextBox)(GroupBox19, "", 140, 76, 60, 22)
        CheckBox13 = Yeni(Of CheckBox)(GroupBox19, "", 10, 104, 440, 22)
        GroupBox21 = Yeni(Of GroupBox)(TabPage3, "", 8, 456, 150, 76)
        RadioButton44 = Yeni(Of RadioButton)(GroupBox21, "", 10, 20, 130, 22)
        RadioButton43 = Yeni(Of RadioButton)(GroupBox21, "", 10, 46, 130, 22)
        GroupBox13 = Yeni(Of GroupBox)(TabPage3, "", 166, 456, 150, 76)
        RadioButton34 = Yeni(Of RadioButton)(GroupBox13, "", 10, 20, 130, 22)
        RadioButton33 = Yeni(Of RadioButton)(GroupBox13, "", 10, 46, 130, 22)
        Label55 = Yeni(Of Label)(TabPage3, "", 330, 462, 150, 20)
        TextBox55 = Yeni(Of TextBox)(TabPage3, "", 330, 486, 50, 22)
        GroupBox29 = Yeni(Of GroupBox)(TabPage3, "", 496, 410, 480, 150)
        RadioButton52 = Yeni(Of RadioButton)(GroupBox29, "", 10, 20, 210, 22)
        RadioButton53 = Yeni(Of RadioButton)(GroupBox29, "", 10, 44, 210, 22)
        RadioButton54 = Yeni(Of RadioButton)(GroupBox29, "", 10, 68, 210, 22)
        RadioButton61 = Yeni(Of RadioButton)(GroupBox29, "", 10, 92, 210, 22)
        RadioButton62 = Yeni(Of RadioButton)(GroupBox29, "", 10, 116, 210, 22)
        Label54 = Yeni(Of Label)(GroupBox29, "", 240, 22, 100, 20)
        TextBox54 = Yeni(Of TextBox)(GroupBox29, "", 350, 20, 50, 22)
        Label53 = Yeni(Of Label)(GroupBox29, "", 240, 50, 100, 20)
        TextBox53 = Yeni(Of TextBox)(GroupBox29, "", 350, 48, 50, 22)
        CheckBox11 = Yeni(Of CheckBox)(GroupBox29, "", 240, 80, 200, 22)

        ' 3 SQL
        Label56 = Yeni(Of Label)(TabPage4, "", 10, 14, 180, 20)
        ComboBox4 = Yeni(Of ComboBox)(TabPage4, "", 200, 12, 260, 22)
        Button7 = Yeni(Of Button)(TabPage4, "", 470, 10, 220, 26)
        Label60 = Yeni(Of Label)(TabPage4, "", 10, 44, 180, 20)
        TextBox56 = Yeni(Of TextBox)(TabPage4, "", 200, 42, 260, 22)
        Label59 = Yeni(Of Label)(TabPage4, "", 10, 74, 180, 20)
        TextBox57 = Yeni(Of TextBox)(TabPage4, "", 200, 72, 260, 22)
        Button12 = Yeni(Of Button)(TabPage4, "", 470, 70, 220, 26)
        Label57 = Yeni(Of Label)(TabPage4, "", 10, 104, 180, 20)
        ComboBox5 = Yeni(Of ComboBox)(TabPage4, "", 200, 102, 260, 22)
        Button13 = Yeni(Of Button)(TabPage4, "", 470, 100, 220, 26)
        Label58 = Yeni(Of Label)(TabPage4, "", 10, 134, 180, 20)
        ComboBox6 = Yeni(Of ComboBox)(TabPage4, "", 200, 132, 260, 22)
        Button11 = Yeni(Of Button)(TabPage4, "", 470, 130, 220, 26)
        Button10 = Yeni(Of Button)(TabPage4, "", 700, 130, 220, 26)
        Label61 = Yeni(Of Label)(TabPage4, "", 10, 164, 180, 20)
        ComboBox7 = Yeni(Of ComboBox)(TabPage4, "", 200, 162, 260, 22)
        Label62 = Yeni(Of Label)(TabPage4, "", 10, 194, 180, 20)
        ComboBox8 = Yeni(Of ComboBox)(TabPage4, "", 200, 192, 260, 22)
        CheckBox16 = Yeni(Of CheckBox)(TabPage4, "", 470, 164, 300, 22)
        CheckBox17 = Yeni(Of CheckBox)(TabPage4, "", 470, 192, 300, 22)
        CheckBox12 = Yeni(Of CheckBox)(TabPage4, "", 10, 222, 500, 22)
        Grid1 = Yeni(Of Grid)(TabPage4, "", 10, 254, 970, 330)
        ListBox1 = Yeni(Of ListBox)(TabPage4, "", 940, 10, 40, 40)
        ListBox1.Visible = False

        ' 4 Oracle
        Label65 = Yeni(Of Label)(TabPage5, "", 10, 14, 180, 20)
        TextBox59 = Yeni(Of TextBox)(TabPage5, "", 200, 12, 260, 22)
        Label66 = Yeni(Of Label)(TabPage5, "", 10, 44, 180, 20)
        TextBox58 = Yeni(Of TextBox)(TabPage5, "", 200, 42, 260, 22)
        Label69 = Yeni(Of Label)(TabPage5, "", 10, 74, 180, 20)
        ComboBox13 = Yeni(Of ComboBox)(TabPage5, "", 200, 72, 260, 22)
        Button9 = Yeni(Of Button)(TabPage5, "", 470, 70, 220, 26)
        Label70 = Yeni(Of Label)(TabPage5, "Port", 10, 104, 180, 20)
        TextBox60 = Yeni(Of TextBox)(TabPage5, "", 200, 102, 80, 22)
        Button8 = Yeni(Of Button)(TabPage5, "", 470, 100, 220, 26)
        Label68 = Yeni(Of Label)(TabPage5, "", 10, 134, 180, 20)
        TextBox61 = Yeni(Of TextBox)(TabPage5, "", 200, 132, 260, 22)
        Label67 = Yeni(Of Label)(TabPage5, "", 10, 164, 180, 20)
        ComboBox11 = Yeni(Of ComboBox)(TabPage5, "", 200, 162, 260, 22)
        Button14 = Yeni(Of Button)(TabPage5, "", 470, 160, 220, 26)
        Button15 = Yeni(Of Button)(TabPage5, "", 700, 160, 220, 26)
        Label64 = Yeni(Of Label)(TabPage5, "", 10, 194, 180, 20)
        ComboBox10 = Yeni(Of ComboBox)(TabPage5, "", 200, 192, 260, 22)
        Label63 = Yeni(Of Label)(TabPage5, "", 10, 224, 180, 20)
        ComboBox9 = Yeni(Of ComboBox)(TabPage5, "", 200, 222, 260, 22)
        Grid2 = Yeni(Of Grid)(TabPage5, "", 10, 254, 970, 330)
        ListBox2 = Yeni(Of ListBox)(TabPage5, "", 940, 10, 40, 40)
        ListBox2.Visible = False

        ' 5 Özelleştirme
        _Label1_0 = Yeni(Of Label)(TabPage6, "", 10, 10, 250, 20)
        Picture1 = Yeni(Of PictureBox)(TabPage6, "", 10, 34, 256, 160)
        ' A blank white placeholder: the colour picking reads its pixels.
        Picture1.Image = New Bitmap(256, 160)
        Graphics.FromImage(Picture1.Image).Clear(Color.White)
        Picture1.BorderStyle = BorderStyle.FixedSingle
        Picture2 = Yeni(Of PictureBox)(TabPage6, "", 280, 34, 200, 160)
        Label73 = Yeni(Of Label)(TabPage6, "", 280, 200, 200, 20)
        Label74 = Yeni(Of Label)(TabPage6, "", 500, 40, 90, 20)
        TextBox64 = Yeni(Of TextBox)(TabPage6, "", 600, 38, 50, 22)
        Label75 = Yeni(Of Label)(TabPage6, "", 500, 70, 90, 20)
        TextBox65 = Yeni(Of TextBox)(TabPage6, "", 600, 68, 50, 22)
        Label76 = Yeni(Of Label)(TabPage6, "", 500, 100, 90, 20)
        TextBox66 = Yeni(Of TextBox)(TabPage6, "", 600, 98, 50, 22)
        Command2 = Yeni(Of Button)(TabPage6, "", 10, 230, 250, 28)
        Button16 = Yeni(Of Button)(TabPage6, "", 10, 264, 250, 28)
        Button17 = Yeni(Of Button)(TabPage6, "", 10, 298, 250, 28)
        Frame2 = Yeni(Of GroupBox)(TabPage6, "Yazı Rengi", 280, 230, 200, 150)
        RadioButton56 = Yeni(Of RadioButton)(Frame2, "", 10, 20, 180, 22)
        RadioButton57 = Yeni(Of RadioButton)(Frame2, "", 10, 44, 180, 22)
        RadioButton58 = Yeni(Of RadioButton)(Frame2, "", 10, 68, 180, 22)
        RadioButton59 = Yeni(Of RadioButton)(Frame2, "", 10, 92, 180, 22)
        RadioButton60 = Yeni(Of RadioButton)(Frame2, "", 10, 116, 180, 22)
        GroupBox27 = Yeni(Of GroupBox)(TabPage6, "", 500, 230, 320, 110)
        CheckBox18 = Yeni(Of CheckBox)(GroupBox27, "", 10, 20, 250, 22)
        Label78 = Yeni(Of Label)(GroupBox27, "", 10, 50, 100, 20)
        TextBox68 = Yeni(Of TextBox)(GroupBox27, "", 120, 48, 150, 22)
        Label77 = Yeni(Of Label)(GroupBox27, "", 10, 78, 100, 20)
        TextBox67 = Yeni(Of TextBox)(GroupBox27, "", 120, 76, 150, 22)
        Label81 = Yeni(Of Label)(TabPage6, "", 10, 402, 220, 20)
        TextBox70 = Yeni(Of TextBox)(TabPage6, "", 240, 400, 400, 22)
        CheckBox14 = Yeni(Of CheckBox)(TabPage6, "Hassasiyet", 10, 432, 300, 22)
    End Sub
End Class
