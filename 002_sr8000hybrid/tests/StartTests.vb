Imports sr8000hybrid.My

<Collection("Program")>
Public Class StartTests
    ''' <summary>
    ''' Shows the Sek_Oku default instance and calls DoEvents, so pending window messages are
    ''' processed before a test reads the form or the Module1 state it set up.
    ''' </summary>
    Private Shared Function AnaPencere() As Sek_Oku
        Dim f = MyProject.Forms.Sek_Oku
        f.Show()
        System.Windows.Forms.Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub StartOpensTheDefaultSekOkuAndLoadsTheSettingsAyarKaydetWrote()
        ' OnCreateMainForm and MainForm are non-public members of MyApplication, so the test
        ' reaches them through reflection with NonPublic and Instance binding flags.
        Dim app As New MyApplication, gizli = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        GetType(MyApplication).GetMethod("OnCreateMainForm", gizli).Invoke(app, Nothing)
        Assert.Same(MyProject.Forms.Sek_Oku, GetType(MyApplication).GetProperty("MainForm", gizli).GetValue(app))
        Dim f = AnaPencere()
        Assert.Equal(System.Windows.Forms.Application.StartupPath, Module1.AnaFolderAdi)
        Assert.Equal(51, Module1.ToplamBarkodSayisi.Length)

        ' Points the settings folder at a temp directory, so the save below does not write into
        ' the startup folder.
        Module1.AnaFolderAdi = Path.Combine(Path.GetTempPath(), "sr8000start")
        Directory.CreateDirectory(Module1.AnaFolderAdi)
        MyProject.Forms.Ayarlar.Text1.Text = "dat"
        Module1.OkumaAdedi = 25
        Module1.AyarKaydet("markreader.ini")
        Assert.True(File.Exists(Path.Combine(Module1.AnaFolderAdi, "markreader.ini")))
        ' Clears every value the file should hold, so the asserts after AyarYukle can only pass if
        ' the values were read back from markreader.ini.
        Module1.Uzanti = "" : Module1.OkumaAdedi = 0 : f.TextBox2.Text = "" : MyProject.Forms.Ayarlar.Text1.Text = ""
        Module1.AyarYukle("markreader.ini")
        Assert.Equal("dat", Module1.Uzanti)
        Assert.Equal("dat", MyProject.Forms.Ayarlar.Text1.Text)
        Assert.Equal("25", f.TextBox2.Text.Trim())
        Assert.Equal(25, Module1.OkumaAdedi)
    End Sub

    ' Without markreader.ini a first save and a restart keep the look the window opens with.
    <Fact>
    Public Sub AFirstSaveAndARestartKeepTheOpeningColours()
        ' Setting a My.Forms default instance to Nothing disposes it, so the next access builds a
        ' fresh Sek_Oku that goes through its opening code again.
        MyProject.Forms.Sek_Oku = Nothing
        Dim f = AnaPencere()
        Dim ini = Path.Combine(Module1.AnaFolderAdi, "markreader.ini")
        ' The test relies on no markreader.ini existing yet in AnaFolderAdi.
        Assert.False(File.Exists(ini))
        Dim acilis = f.BackColor.ToArgb()
        Try
            Module1.AyarKaydet("markreader.ini")
            MyProject.Forms.Sek_Oku = Nothing
            f = AnaPencere()
            Assert.Equal(acilis, f.BackColor.ToArgb())
            Assert.Equal(Color.Black.ToArgb(), f.ForeColor.ToArgb())
        Finally
            ' The file is deleted even when an assert fails, so later tests still start without
            ' markreader.ini.
            File.Delete(ini)
        End Try
    End Sub

    <Fact>
    Public Sub StartWithoutALicenceFileRunsAsDemo()
        ' The demo checks only hold while no sys4104h.dll sits in the startup folder.
        Assert.False(File.Exists(Path.Combine(System.Windows.Forms.Application.StartupPath, "sys4104h.dll")))
        Dim f = AnaPencere()
        Assert.Equal(1, Module1.Demomu)
        Assert.EndsWith("DEMO", f.Text)
    End Sub

    <Fact>
    Public Sub TurkceyeCevirPutsTurkishLettersBackInTheirPlaces()
        ' Ð, ð, Ý, ý, Þ and þ become Ğ, ğ, İ, ı, Ş and ş, while other characters pass through
        ' unchanged.
        Assert.Equal("ĞğİıŞş AbC", Module1.TurkceyeCevir("ÐðÝýÞþ AbC"))
        Assert.Null(Module1.TurkceyeCevir(Nothing))
    End Sub

    <Fact>
    Public Sub IsaretcozReachesTheScaledBoxDecoderOnTheBufferItPicked()
        AnaPencere()
        ' Every array is sized (1, 1), so index 1 is valid and a single entry at (1, 1) is set up.
        ReDim Module1.RowCounts(1) : Module1.RowCounts(1) = 2
        ' These shared String arrays are looked up by name and replaced through reflection.
        For Each a In {"Goster", "PSekil", "VerticalFills", "OnArka", "Konv", "Cozum"}
            Dim d(1, 1) As String
            GetType(Module1).GetField(a).SetValue(Nothing, d)
        Next
        Dim s(1, 1) As Short, n(1, 1) As Integer
        Module1.Dsat1 = s.Clone() : Module1.Dsat2 = s.Clone() : Module1.Dsut1 = s.Clone() : Module1.Dsut2 = s.Clone()
        Module1.Density1 = n.Clone() : Module1.Density2 = n.Clone() : Module1.SatInterval = n.Clone() : Module1.SutInterval = n.Clone()
        Module1.Esik = New String(1, 1) {} : Module1.DAnaliz = New String(1, 1) {}
        Module1.FmtSayaci = 1
        Module1.Goster(1, 1) = "Y" : Module1.PSekil(1, 1) = "" : Module1.VerticalFills(1, 1) = "KD" : Module1.OnArka(1, 1) = "1"
        Module1.Konv(1, 1) = "ABCDE" : Module1.Esik(1, 1) = "0" : Module1.DAnaliz(1, 1) = "0"
        Module1.Dsat1(1, 1) = 2 : Module1.Dsat2(1, 1) = 2 : Module1.Dsut1(1, 1) = 1 : Module1.Dsut2(1, 1) = 5
        Module1.Density1(1, 1) = 2 : Module1.Density2(1, 1) = 15 : Module1.SatInterval(1, 1) = 1 : Module1.SutInterval(1, 1) = 1
        Module1.MarkReaderHassasiyeti = True : Module1.SkewKullanilsin = False : Module1.SkewVar = False
        Module1.MarkInfo.columns = 48
        ' With 48 columns per row, the only nonzero byte is at offset 50, which is 2 + 1 * 48.
        Dim onYuz(48 * 10) As Byte
        onYuz(2 + 1 * 48) = 9
        Module1.MarkingsOn = onYuz
        Module1.isaretcoz()
        ' "C" is the third character of the Konv entry "ABCDE".
        Assert.Equal("C", Module1.Cozum(1, 1))
    End Sub
End Class
