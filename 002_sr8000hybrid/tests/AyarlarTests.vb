Imports sr8000hybrid.My

' The settings window's jobs, each through the window as a user opens it.
<Collection("Program")>
Public Class AyarlarTests
    ''' <summary>
    ''' The folder that Yol builds paths in. The tests rely on it being the same as the program
    ''' folder that Hazirla sets, because the window is expected to read files written here.
    ''' </summary>
    Private Shared ReadOnly Klasor As String = Path.Combine(Path.GetTempPath(), "ayarlartest")

    ' A fresh program folder and fresh module state, as at program start.
    Private Shared Sub Hazirla()
        Module1.AnaFolderAdi = BosKlasor("ayarlartest")
        ' ReDim with fresh bounds throws away whatever an earlier test of the shared collection
        ' left in these module arrays.
        ReDim Module1.ParcalamaSorulari(30), Module1.Parcalanacak(50, 1, 4), Module1.Optikler(10, 10), Module1.FMTdeDogrulamaVar(1)
        ReDim Module1.ArkaKirmizi(3), Module1.ArkaYesil(3), Module1.ArkaMavi(3), Module1.OnRenkID(3), Module1.OnRenk(3), Module1.OnKirmizi(3), Module1.OnYesil(3), Module1.OnMavi(3)
        ' Language 0 and no database use, so an earlier test's language switch or SQL flag does
        ' not carry over.
        Module1.Lisan = 0 : Module1.SQLKullan = False : Module1.OracleKullan = False
        ' optikler.ini is a relative path, so it lives in the working folder, not in the program
        ' folder.
        File.Delete("optikler.ini")
    End Sub

    ' Opens a new settings window, as after a program restart.
    Private Shared Function Ac() As Ayarlar
        ' Setting the default instance to Nothing disposes the old window, so the next read builds
        ' a new one and runs its load code again.
        MyProject.Forms.Ayarlar = Nothing
        Dim f = MyProject.Forms.Ayarlar
        f.Show()
        Return f
    End Function

    Private Shared Function Yol(ad As String) As String
        Return Path.Combine(Klasor, ad)
    End Function

    Private Shared Sub Fare(c As Control, olay As String, x As Integer, y As Integer)
        ' OnMouseMove and OnMouseUp are protected, so they are reached by reflection, with a
        ' left-button event at x, y.
        GetType(Control).GetMethod(olay, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub

    <Fact>
    Public Sub OpenFillsTheControlsFromMarkreaderIniAndAMissingFileLeavesTheDefaults()
        Hazirla()
        ' Four lines, which the asserts below map to Option2_3, Option2_4, Option2_7 and Text1.
        File.WriteAllLines(Yol("markreader.ini"), {"False", "True", "False", "csv"})
        Dim f = Ac()
        Assert.True(f._Option2_3.Checked)
        Assert.True(f._Option2_4.Checked)
        Assert.True(f._Option2_7.Checked)
        Assert.Equal("csv", f.Text1.Text)
        ' With the file gone, the reopened window must keep its defaults: neither Option2_2 nor
        ' Option2_3 checked, and Text1 empty.
        File.Delete(Yol("markreader.ini"))
        f = Ac()
        Assert.False(f._Option2_3.Checked Or f._Option2_2.Checked)
        Assert.Equal("", f.Text1.Text)
    End Sub

    <Fact>
    Public Sub SaveWritesMarkreaderIniShowsTheLabelForAWhileAndTheValuesComeBack()
        Hazirla()
        Dim f = Ac()
        f.Text12.Text = "Metin1"
        f.Check3.Checked = True
        f.RadioButton12.Checked = True
        f.CheckBox18.Checked = True
        f.TextBox68.Text = "yonetici"
        f.CheckBox14.Checked = True
        f.TextBox2.Text = "90"
        f.Button1.PerformClick()
        Assert.True(File.Exists(Yol("markreader.ini")))
        ' sifreyonetimi.ini is written because CheckBox18 is checked; clearing the box and saving
        ' again removes the file, as the end of this test checks.
        Assert.True(File.Exists(Yol("sifreyonetimi.ini")))
        Assert.True(f.Label80.Visible)
        Dim sure = Diagnostics.Stopwatch.StartNew()
        ' The label hides by itself, so messages are pumped for up to 10 s to let its timer run.
        Do While f.Label80.Visible And sure.ElapsedMilliseconds < 10000
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Assert.False(f.Label80.Visible)

        ' Clearing these module values makes the asserts below prove that reopening reloads them;
        ' TextBox2's 90 must come back as a 90-second ZamanAsimi.
        Module1.MarkReaderHassasiyeti = False : Module1.ZamanAsimi = TimeSpan.Zero
        f = Ac()
        Assert.Equal("Metin1", f.Text12.Text)
        Assert.True(f.Check3.Checked)
        Assert.True(f.RadioButton12.Checked)
        Assert.True(f.CheckBox14.Checked And Module1.MarkReaderHassasiyeti)
        Assert.Equal(TimeSpan.FromSeconds(90), Module1.ZamanAsimi)
        f.CheckBox18.Checked = False
        f.Button1.PerformClick()
        Assert.False(File.Exists(Yol("sifreyonetimi.ini")))
    End Sub

    ' A folder where a file should be cannot be written, not even by root.
    <Fact>
    Public Sub AFailedWriteShowsItsErrorInsteadOfTheSavedLabel()
        Hazirla()
        Dim f = Ac()
        ' A directory standing at a file's name makes every write to that name fail.
        Directory.CreateDirectory(Yol("markreader.ini"))
        Directory.CreateDirectory(Yol("sifreyonetimi.ini"))
        Directory.CreateDirectory("optikler.ini")
        Try
            f.CheckBox18.Checked = True
            Dim goruldu = Yanitla()
            f.Button1.PerformClick()
            ' Each recorded entry starts with the file name before a colon. sifreyonetimi.ini
            ' fails first, then markreader.ini, and the saved label stays hidden.
            Assert.Equal({"sifreyonetimi.ini", "markreader.ini"}, goruldu.Select(Function(k) k.Split(":"c)(0)))
            Assert.False(f.Label80.Visible)

            f.TabControl1.SelectedIndex = 2
            f.ComboBox2.SelectedIndex = 2
            f.TextBox12.Text = "Form A"
            goruldu = Yanitla()
            f.Button3.PerformClick()
            Assert.StartsWith("optikler.ini:", goruldu.Single())

            ' The module's own save reports the failure through Err.Number rather than by
            ' throwing.
            Module1.SadeceAyarKaydet("markreader.ini")
            Assert.NotEqual(0, Err.Number)
        Finally
            ' The optikler.ini directory is in the working folder and must be removed here, or
            ' later tests could not write that file.
            Directory.Delete("optikler.ini")
            BosKlasor("ayarlartest")
        End Try
    End Sub

    <Fact>
    Public Sub ACropTemplateThatIsLockedIsPickedWithoutAnError()
        Hazirla()
        Dim f = Ac()
        f.TabControl1.SelectedIndex = 2
        Dim sablon = Yol("kirp.txt")
        File.WriteAllLines(sablon, {"10=20=30"})
        ' FileShare.None keeps the template locked while Button5 picks it, so the pick has to
        ' succeed without opening the file, and its path still has to reach TextBox15.
        Using kilitli As New FileStream(sablon, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            Yanitla("Open=" & sablon)
            f.Button5.PerformClick()
        End Using
        Assert.Equal(sablon, f.TextBox15.Text)
    End Sub

    <Fact>
    Public Sub LanguageSwitchesTheCaptionsOfThisWindowTheMainWindowAndFrmArizali()
        Hazirla()
        Dim f = Ac()
        ' Option4_1 switches to language 1, and the captions change at once on this window and on
        ' the shared Sek_Oku and frmArizali instances; Option4_0 switches them back.
        f._Option4_1.Checked = True
        Assert.Equal(1, Module1.Lisan)
        Assert.Equal("Save", f.Button1.Text)
        Assert.Equal("Scanner", f.TabControl1.TabPages(1).Text)
        Assert.Equal("Settings", MyProject.Forms.Sek_Oku.Button4.Text)
        Assert.Equal("Close", MyProject.Forms.frmArizali.Button5.Text)
        f._Option4_0.Checked = True
        Assert.Equal("Kaydet", f.Button1.Text)
        Assert.Equal("Ayarlar", MyProject.Forms.Sek_Oku.Button4.Text)
        Assert.Equal("Kapat", MyProject.Forms.frmArizali.Button5.Text)
    End Sub

    <Fact>
    Public Sub TemplatesAreStoredAndLoadedBackAfterARestart()
        Hazirla()
        Dim f = Ac()
        f.TabControl1.SelectedIndex = 2
        ' Ten template slots. The slot at index 2 is saved to markreader3.ini, its number being
        ' the index plus one.
        Assert.Equal(10, f.ComboBox2.Items.Count)
        f.ComboBox2.SelectedIndex = 2
        f.TextBox12.Text = "Form A"
        f.TextBox3.Text = "5" : f.TextBox9.Text = "8"
        f.Button3.PerformClick()
        Assert.True(File.Exists(Yol("markreader3.ini")))

        ' Emptying Optikler acts as a restart, so the combo text "3 - Form A" and the restored
        ' fields must come from the saved file.
        ReDim Module1.Optikler(10, 10)
        f = Ac()
        f.TabControl1.SelectedIndex = 2
        Assert.Equal("3 - Form A", f.ComboBox1.Items(2))
        f.TextBox3.Text = "" : f.TextBox9.Text = "" : f.TextBox12.Text = ""
        f.ComboBox1.SelectedIndex = 2
        f.Button2.PerformClick()
        Assert.Equal("5", f.TextBox3.Text)
        Assert.Equal("8", f.TextBox9.Text)
        Assert.Equal("Form A", f.TextBox12.Text)
        File.Delete("optikler.ini")
    End Sub

    <Fact>
    Public Sub TheCropTemplateIsShownAndItsRegionsLoaded()
        Hazirla()
        Dim sablon = Yol("kirp.txt")
        ' Two region lines and a closing brace. The first line's fifth number lands in
        ' Parcalanacak(0, 1, 4) and the second line's third in Parcalanacak(1, 1, 2), giving
        ' CropSayaci 2 and CropArka 1.
        File.WriteAllLines(sablon, {"10=20=30=40=50", "/1=2=3", "}"})
        Dim f = Ac()
        f.CheckBox4.Checked = True
        f.TextBox15.Text = sablon
        f.Button1.PerformClick()
        ' Zeroed so that the count seen after reopening comes from the load alone.
        Module1.CropSayaci = 0
        f = Ac()
        Assert.Equal(sablon, f.TextBox15.Text)
        Assert.Equal(2, Module1.CropSayaci)
        Assert.Equal(1, Module1.CropArka)
        Assert.Equal(50, Module1.Parcalanacak(0, 1, 4))
        Assert.Equal(3, Module1.Parcalanacak(1, 1, 2))
    End Sub

    <Fact>
    Public Sub SplitQuestionsNumbersTheFirstNBoxes()
        Hazirla()
        Dim f = Ac()
        f.TabControl1.SelectedIndex = 2
        f.TextBox33.Text = "9"
        ' With 3 in TextBox48, Button6 numbers the first three boxes 1, 2 and 3, sets the fourth
        ' to 0 and resets TextBox33 from 9 to 0.
        f.TextBox48.Text = "3"
        f.Button6.PerformClick()
        Assert.Equal({"1", "2", "3", "0", "0"}, {f.TextBox16.Text, f.TextBox17.Text, f.TextBox18.Text, f.TextBox19.Text, f.TextBox33.Text})
    End Sub

    <Fact>
    Public Sub CsvForcesTheSemicolonAndCheck9EnablesText10()
        Hazirla()
        Dim f = Ac()
        ' CSV fixes the separator: Check9 is checked and locked, and Text10 holds a disabled
        ' semicolon. Another extension frees Check9 again, and Check9 then enables or disables
        ' Text10.
        f.Text1.Text = "CSV"
        Assert.False(f.Check9.Enabled)
        Assert.True(f.Check9.Checked)
        Assert.Equal(";", f.Text10.Text)
        Assert.False(f.Text10.Enabled)
        f.Text1.Text = "txt"
        Assert.True(f.Check9.Enabled)
        f.Check9.Checked = False
        Assert.False(f.Text10.Enabled)
        f.Check9.Checked = True
        Assert.True(f.Text10.Enabled)
    End Sub

    <Fact>
    Public Sub ColoursArePreviewedPickedAppliedAndSaved()
        Hazirla()
        Dim f = Ac()
        f.TabControl1.SelectedIndex = 5
        ' Command2 draws the colour chart into Picture1. The pixel at (40, 60) must not be white,
        ' so the pick below takes a real colour.
        f.Command2.PerformClick()
        ' The chart's colour under the pointer.
        Dim renk = CType(f.Picture1.Image, Bitmap).GetPixel(40, 60)
        Assert.NotEqual(Color.White.ToArgb(), renk.ToArgb())
        ' Moving the pointer previews the colour in Picture2. Releasing the button picks it, fills
        ' the red box and paints the main window's background.
        Fare(f.Picture1, "OnMouseMove", 40, 60)
        Assert.Equal(renk.ToArgb(), f.Picture2.BackColor.ToArgb())
        Fare(f.Picture1, "OnMouseUp", 40, 60)
        Assert.Equal(renk.R.ToString(), f.TextBox64.Text)
        Dim ana = MyProject.Forms.Sek_Oku
        Assert.Equal(renk.ToArgb(), ana.BackColor.ToArgb())
        f.TextBox65.Text = "200"
        f.RadioButton56.Checked = True
        ' The picked colour with its green replaced by the 200 typed into TextBox65.
        Dim secilen = Color.FromArgb(renk.R, 200, renk.B).ToArgb()
        Assert.Equal(secilen, ana.BackColor.ToArgb())
        ' RadioButton56 turns the main window's text red, which is stored as colour id 4, as the
        ' reload checks.
        Assert.Equal(Color.Red.ToArgb(), ana.ForeColor.ToArgb())
        f.Button1.PerformClick()

        ' Clearing the colour arrays and the main window's colours makes the reopen prove that the
        ' saved colours come back.
        ReDim Module1.ArkaKirmizi(3), Module1.ArkaYesil(3), Module1.ArkaMavi(3), Module1.OnRenkID(3), Module1.OnKirmizi(3), Module1.OnYesil(3), Module1.OnMavi(3)
        ana.BackColor = Color.Empty : ana.ForeColor = Color.Empty
        f = Ac()
        Assert.Equal(secilen, ana.BackColor.ToArgb())
        Assert.Equal(Color.Red.ToArgb(), ana.ForeColor.ToArgb())
        Assert.Equal(4, Module1.OnRenkID(1))
    End Sub

    ' A letter typed into a colour box counts as 0, and the boxes go on taking edits.
    <Fact>
    Public Sub AColourBoxWithALetterCountsAsZero()
        Hazirla()
        Dim f = Ac()
        f.TabControl1.SelectedIndex = 5
        f.TextBox64.Text = "a"
        f.TextBox65.Text = "120"
        f.TextBox66.Text = "7"
        ' The letter gives red 0 while the other two boxes still apply, so the preview is (0, 120,
        ' 7).
        Assert.Equal(Color.FromArgb(0, 120, 7).ToArgb(), f.Picture2.BackColor.ToArgb())
    End Sub

    <Fact>
    Public Sub ServerCheckFallsBackToTheCodesOwnEntry()
        Hazirla()
        Dim f = Ac()
        f.TabControl1.SelectedIndex = 3
        f.Button7.PerformClick()
        Assert.Equal(".\SQLEXPRESS", f.ComboBox4.Text)
    End Sub

    <Fact>
    Public Sub CloseHidesAndWarnsWhenAValidationTableIsNeededButNoneChosen()
        Hazirla()
        Dim f = Ac()
        ' With SQL use on and the first format needing validation but no table chosen, closing
        ' shows one message with an empty caption and still hides the window.
        Module1.SQLKullan = True
        Module1.FMTdeDogrulamaVar(1) = True
        Dim goruldu = Yanitla()
        f.Command4.PerformClick()
        Assert.Equal(":Doğrulama Tablosu / Alanı seçilmedi", goruldu.Single())
        Assert.False(f.Visible)

        f.Show()
        goruldu = Yanitla()
        ' Once a table and a field are chosen, closing shows nothing and stores the table in
        ' DogrulamaTablosu.
        f.ComboBox7.Text = "Tablo1" : f.ComboBox8.Text = "Alan1"
        f.Command4.PerformClick()
        Assert.Empty(goruldu)
        Assert.Equal("Tablo1", Module1.DogrulamaTablosu)
        Assert.False(f.Visible)
        Module1.SQLKullan = False
    End Sub
End Class
