Imports System.Data.SqlClient
Imports System.Threading
Imports sr8000hybrid.My

' The SQL jobs against the SQL server stand-in, which the tests start on a free port.
<Collection("Program")>
Public Class SqlJobsTests
    ''' <summary>
    ''' Sunucu has the "host,port" form that SqlConnection's server key takes. VeriKlasoru holds the
    ''' server's .db files.
    ''' </summary>
    Private Shared ReadOnly Sunucu As String, VeriKlasoru As String

    ''' <summary>
    ''' Runs once, before the class's first test, so the server is up and master has spt_values
    ''' before any Baglan.
    ''' </summary>
    Shared Sub New()
        Dim klasor = Path.Combine(Path.GetTempPath(), "sqljobs" & Guid.NewGuid().ToString("N"))
        VeriKlasoru = klasor
        Directory.CreateDirectory(klasor)
        ' The empty file gives the server a database beside master, which Button12 then lists as
        ' "Okuma".
        File.WriteAllBytes(Path.Combine(klasor, "Okuma.db"), {})
        Dim port = BosPort()
        ' The server runs on a background thread inside the test process, so it does not keep the
        ' process alive after the tests end.
        Dim t As New Thread(Sub() SqlServer.SqlServer.Main({port.ToString(), klasor})) With {.IsBackground = True}
        t.Start()
        ' Waits up to 50 tries of 100 ms. A connection that opens and closes at once shows the
        ' port is listening.
        For i = 1 To 50
            Try
                Using c As New Net.Sockets.TcpClient("127.0.0.1", port)
                End Using
                Exit For
            Catch ex As Net.Sockets.SocketException
                Thread.Sleep(100)
            End Try
        Next
        Sunucu = "localhost," & port
        ' A table with this name in master lets Button12's test check that it is left out of the
        ' listed tables.
        Sql("master", "CREATE TABLE spt_values(x CHAR(1))")
    End Sub

    ' A port on this machine that nothing listens on.
    Private Shared Function BosPort() As Integer
        ' Port 0 makes the system choose a free port. Stopping the listener frees that port for
        ' the caller.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        BosPort = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
    End Function

    ' Runs a statement straight on the stand-in, to set up what a job reads.
    Private Shared Sub Sql(db As String, komut As String, ParamArray degerler As Object())
        Using c As New SqlConnection("server=" & Sunucu & ";uid=sa;pwd=x;database=" & db)
            c.Open()
            Dim cmd As New SqlCommand(komut, c)
            For i = 0 To degerler.Length - 1
                ' @SQLALAN1, @SQLALAN2 and so on bind in order, matching the placeholders of the
                ' INSERTs the jobs build.
                cmd.Parameters.AddWithValue("@SQLALAN" & (i + 1), degerler(i))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' A format with two data fields, the first marked for validation, and one picture part.
    Private Shared ReadOnly Format As String = FormatYaz()

    Private Shared Function FormatYaz() As String
        Dim d = Path.Combine(Path.GetTempPath(), "sqljobs" & Guid.NewGuid().ToString("N") & ".fmt")
        File.WriteAllLines(d, {"FMT;1;10", "Öğrenci No;;;;1;1;1;1;5;4;15;1;1;0123456789;5;0;1;;;;;1;", "Ad;;;;1;2;2;1;10;4;15;1;1;ABC;10;0;1;;;;;0;"})
        Return d
    End Function

    Private Shared Function Baglan(Optional sunucuAdi As String = Nothing) As Ayarlar
        ' Tab 3 holds the SQL connection boxes. When no server name is given, the started server
        ' is used.
        Dim f = AyarlarAc(3)
        f.ComboBox4.Text = If(sunucuAdi, Sunucu)
        f.TextBox56.Text = "sa"
        f.TextBox57.Text = "gizli"
        f.Button12.PerformClick()
        Return f
    End Function

    Private Shared Function Sutunlar(tablo As String) As String()
        Using c As New SqlConnection("server=" & Sunucu & ";uid=sa;pwd=x;database=master")
            c.Open()
            ' Always reads master. The brackets let any table name through, and only the names are
            ' returned, in column order.
            Using dr = New SqlCommand("Select * from [" & tablo & "]", c).ExecuteReader()
                Return Enumerable.Range(0, dr.FieldCount).Select(Function(i) dr.GetName(i)).ToArray()
            End Using
        End Using
    End Function

    <Fact>
    Public Sub Button12ListsTheDatabasesAndTheTablesOfTheFirstButSystemTables()
        ' The table is created before connecting so that Button12's listing includes it.
        Sql("master", "CREATE TABLE Sinif(Ad CHAR(10))")
        Dim f = Baglan()
        ' Databases are listed master first. The first is selected, and its tables fill both the
        ' table box and the validation-table box.
        Assert.Equal({"master", "Okuma"}, f.ComboBox5.Items.Cast(Of String)().ToArray())
        Assert.Equal("master", f.ComboBox5.Text)
        Assert.Contains("Sinif", f.ComboBox6.Items.Cast(Of String)())
        Assert.Contains("Sinif", f.ComboBox7.Items.Cast(Of String)())
        Assert.DoesNotContain("spt_values", f.ComboBox6.Items.Cast(Of String)())
        Assert.Equal(ConnectionState.Open, Module1.SQLBaglantisiY.State)
    End Sub

    <Fact>
    Public Sub Button12WithAWrongServerSaysBaglantiKurulamadi()
        Dim goruldu = Yanitla("OK")
        Baglan("127.0.0.1," & BosPort())
        ' A port that nothing listens on gives one box with an empty title and the
        ' connection-failed text.
        Assert.StartsWith(":Bağlantı kurulamadı", goruldu.Single())
    End Sub

    <Fact>
    Public Sub ComboBox5ReconnectsToTheChosenDatabaseOfAListedServerAndListsItsTables()
        Sql("Okuma", "CREATE TABLE Ogrenci([No] CHAR(5), Ad CHAR(10))")
        ' A server-list entry ends with " - Sürüm: 15.0". The major version 15 goes into
        ' SQLSurumu, and the suffix does not stop the connection.
        Dim f = Baglan(Sunucu & " - Sürüm: 15.0")
        Assert.Equal("15", Module1.SQLSurumu)
        ' Choosing a database reconnects the shared SQLBaglantisiY to it and relists its tables.
        f.ComboBox5.SelectedItem = "Okuma"
        Assert.Equal("Okuma", Module1.SQLBaglantisiY.Database)
        Assert.Contains("Ogrenci", f.ComboBox6.Items.Cast(Of String)())
    End Sub

    ' The user picks a listed database that the login cannot open: both windows say so.
    <Fact>
    Public Sub ComboBox5WithADatabaseTheLoginCannotOpenSaysBaglantiKurulamadiInBothWindows()
        Dim gecici = Path.Combine(VeriKlasoru, "Gecici.db")
        File.WriteAllBytes(gecici, {})
        Dim f = Baglan()
        Dim b = MyProject.Forms.frmBaglan
        b.Show()
        b.Button12.PerformClick()
        ' Gecici was listed by both windows while its file existed. Deleting it leaves a listed
        ' database that cannot be opened.
        File.Delete(gecici)
        ' One OK per window, since each window shows its own box.
        Dim goruldu = Yanitla("OK", "OK")
        f.ComboBox5.SelectedItem = "Gecici"
        b.ComboBox5.SelectedItem = "Gecici"
        Assert.Equal({":Bağlantı kurulamadı", ":Bağlantı kurulamadı"}, goruldu.ToArray())
        b.Close()
    End Sub

    <Fact>
    Public Sub ComboBox7ListsTheColumnsOfTheValidationTable()
        Sql("master", "CREATE TABLE Dogrula(Kod CHAR(5), Aciklama CHAR(20))")
        Dim f = Baglan()
        f.ComboBox7.SelectedItem = "Dogrula"
        Assert.Equal({"Kod", "Aciklama"}, f.ComboBox8.Items.Cast(Of String)().ToArray())
    End Sub

    <Fact>
    Public Sub Button10CreatesTheResultsTableFromTheFormatAndRecreatesAnExistingOne()
        Dim f = Baglan()
        ' With CheckBox17 cleared below, TumResim goes and OkumaZamani stays. So RadioButton44
        ' adds the reading time and CheckBox17 adds the whole image.
        f.RadioButton44.Checked = True
        f.CheckBox17.Checked = True
        Yanitla("Open=" & Format, "OK=Sonuç")
        f.Button10.PerformClick()
        Assert.Equal({"Ogrenci_No", "Ad", "resim1", "OkumaZamani", "TumResim"}, Sutunlar("Sonuc"))
        ' Field columns are bracketed, picture and extra columns are not, and there are two spaces
        ' before VALUES. Placeholders follow column order.
        Assert.Equal("INSERT INTO [Sonuc]([Ogrenci_No], [Ad], resim1, OkumaZamani, TumResim)  VALUES (@SQLALAN1, @SQLALAN2, @SQLALAN3, @SQLALAN4, @SQLALAN5)", Module1.InsertKomutu)
        ' Now binds to the reading-time column, so the five values match the five columns.
        Sql("master", Module1.InsertKomutu, "12345", "Ali", New Byte() {1}, Now, New Byte() {2})

        f.CheckBox17.Checked = False
        Dim goruldu = Yanitla("Open=" & Format, "OK=Sonuç", "Yes")
        f.Button10.PerformClick()
        Assert.EndsWith("Bu tablo silinip tekrar yaratılsın mı?", goruldu.Single())
        Assert.Equal({"Ogrenci_No", "Ad", "resim1", "OkumaZamani"}, Sutunlar("Sonuc"))
    End Sub

    ' Three forms: the first repeats a name with Turkish letters, only the second has pictures.
    ' The table takes a row bound as a Read binds it, and Tablo Seç builds the same INSERT.
    <Fact>
    Public Sub Button10NamesRepeatedFieldsApartAndListsTheSecondFormsPicturesAfterTheFields()
        Dim fmt = Path.Combine(Path.GetTempPath(), "sqljobs" & Guid.NewGuid().ToString("N") & ".fmt")
        Dim alan = ";;;;1;1;1;1;5;4;15;1;1;0123456789;5;0;1;;;;;0;"
        File.WriteAllLines(fmt, {"FMT;0;10", "Öğrenci No" & alan, "Öğrenci No" & alan, "Öğrenci No" & alan, "FMT;2;10", "Ad" & alan, "FMT;0;10", "Soyad" & alan})
        Dim f = Baglan()
        f.RadioButton44.Checked = False
        f.CheckBox17.Checked = False
        Yanitla("Open=" & fmt, "OK=Siniflar")
        f.Button10.PerformClick()
        Assert.Equal({"Ogrenci_No", "Ogrenci_No1", "Ogrenci_No2", "Ad", "Soyad", "resim1", "resim2"}, Sutunlar("Siniflar"))
        Dim komut = Module1.InsertKomutu
        ' Button11 takes the table name from the box and builds the INSERT from it and the picked
        ' format. It must equal Button10's.
        f.ComboBox6.Text = "Siniflar"
        Yanitla("Open=" & fmt)
        f.Button11.PerformClick()
        Assert.Equal(komut, Module1.InsertKomutu)
        Sql("master", komut, "1", "2", "3", "Ali", "Can", New Byte() {1}, New Byte() {2})
        ' CheckBox16 follows SQLKullan, as the Button11 test shows, so clearing it keeps later
        ' reads from inserting rows.
        f.CheckBox16.Checked = False
    End Sub

    ' The table-create button before any connection.
    <Fact>
    Public Sub Button10WithoutAConnectionShowsTheMessage()
        Dim f = AyarlarAc(3)
        ' A new, unopened connection without a connection string stands for no connection.
        Module1.SQLBaglantisiY = New SqlConnection()
        Dim goruldu = Yanitla("Open=" & Format, "OK=Sonuç")
        f.Button10.PerformClick()
        ' Exactly one message box, whether or not the file and name dialogs came first.
        Assert.Single(goruldu)
        f.CheckBox16.Checked = False
    End Sub

    <Fact>
    Public Sub Button11ShowsAtMost100RowsWithPicturesAndButton13Disconnects()
        Sql("master", "CREATE TABLE Liste([Ogrenci_No] CHAR(5), [Ad] CHAR(10), resim1 varbinary(max))")
        Dim png As New MemoryStream
        Using b As New Bitmap(4, 4)
            b.Save(png, Imaging.ImageFormat.Png)
        End Using
        For i = 1 To 101
            Sql("master", "INSERT INTO Liste VALUES (@SQLALAN1, @SQLALAN2, @SQLALAN3)", i.ToString(), "Ali", png.ToArray())
        Next
        Dim f = Baglan()
        f.RadioButton44.Checked = False
        f.CheckBox17.Checked = False
        f.ComboBox6.SelectedItem = "Liste"
        Yanitla("Open=" & Format)
        f.Button11.PerformClick()
        Assert.True(Module1.SQLKullan)
        Assert.Equal("INSERT INTO [Liste]([Ogrenci_No], [Ad], resim1)  VALUES (@SQLALAN1, @SQLALAN2, @SQLALAN3)", Module1.InsertKomutu)
        Dim g As DataGridView = f.Grid1
        Assert.Equal(100, g.RowCount)
        ' A CHAR(10) value comes back space-padded, hence the Trim.
        Assert.Equal("Ali", CStr(g(1, 99).Value).Trim())
        Assert.IsAssignableFrom(Of Image)(g(2, 0).Value)

        f.Button13.PerformClick()
        ' Button13 closes the shared connection and also clears SQLKullan.
        Assert.Equal(ConnectionState.Closed, Module1.SQLBaglantisiY.State)
        Assert.False(Module1.SQLKullan)
        ' Toggling CheckBox16 sets SQLKullan to the box's new state either way.
        f.CheckBox16.Checked = Not f.CheckBox16.Checked
        Assert.Equal(f.CheckBox16.Checked, Module1.SQLKullan)
    End Sub

    <Fact>
    Public Sub FrmBaglanConnectsSwitchesDatabaseAndTakesTheTable()
        Sql("Okuma", "CREATE TABLE Sonuclar(x CHAR(1))")
        Dim a = AyarlarAc(3)
        a.ComboBox4.Text = Sunucu
        a.TextBox56.Text = "sa"
        a.TextBox57.Text = "gizli"
        ' frmBaglan's own boxes are not filled here. Its Button12 connects using what the settings
        ' window holds.
        Module1.SQLKullan = False
        Dim f = MyProject.Forms.frmBaglan
        f.Show()
        Application.DoEvents()
        ' The box shows SQLKullan as it stood when the window loaded.
        Assert.False(f.CheckBox16.Checked)
        f.Button12.PerformClick()
        Assert.Contains("Okuma", f.ComboBox5.Items.Cast(Of String)())
        f.ComboBox5.SelectedItem = "Okuma"
        Assert.Contains("Sonuclar", f.ComboBox6.Items.Cast(Of String)())
        ' The settings window's options also shape the INSERT that frmBaglan's Button11 builds, so
        ' with both off no extra columns appear.
        a.RadioButton44.Checked = False
        a.CheckBox17.Checked = False
        f.ComboBox6.SelectedItem = "Sonuclar"
        Yanitla("Open=" & Format)
        f.Button11.PerformClick()
        Assert.Equal("Sonuclar", Module1.SQLTabloAdi)
        Assert.True(Module1.SQLKullan)
        Assert.StartsWith("INSERT INTO [Sonuclar]([Ogrenci_No], [Ad], resim1)", Module1.InsertKomutu)
        ' Checking and then clearing the box shows that clearing it turns SQLKullan off.
        f.CheckBox16.Checked = True
        f.CheckBox16.Checked = False
        Assert.False(Module1.SQLKullan)
        f.Command4.PerformClick()
        Assert.False(f.Visible)
    End Sub

    <Fact>
    Public Sub FrmBaglanButton13DisconnectsSoAReadInsertsNoRow()
        Sql("master", "CREATE TABLE Kesik([NO] CHAR(3), CEVAP CHAR(10), KITAPCIK CHAR(1), BARKOD CHAR(13), resim1 varbinary(max))")
        Baglan()
        ' The command is set by hand. Both flags point at SQL, so only frmBaglan's Button13 can
        ' stop the insert.
        Module1.InsertKomutu = "INSERT INTO Kesik VALUES (@SQLALAN1, @SQLALAN2, @SQLALAN3, @SQLALAN4, @SQLALAN5)"
        Module1.SQLKullan = True : Module1.OracleKullan = False
        Dim f = MyProject.Forms.frmBaglan
        f.Show()
        f.Button13.PerformClick()
        f.Close()
        Oku(BosKlasor("sr8000kesik"), Sayfa)
        Using c As New SqlConnection("server=" & Sunucu & ";uid=sa;pwd=x;database=master")
            c.Open()
            ' A new connection counts the rows, since the shared one was closed.
            Assert.Equal(0, CInt(New SqlCommand("SELECT COUNT(*) FROM Kesik", c).ExecuteScalar()))
        End Using
    End Sub

    ' A sheet whose first field is marked for validation, looked up in a table's Kod column.
    Private Shared Function Dogrula(deger As String, ciftTepsi As Boolean) As Integer
        ' The counter keeps its value between calls. Each call therefore makes a new table,
        ' Kodlar1, Kodlar2 and so on, in master, which persists for the run.
        Static sayac As Integer
        sayac += 1
        Dim tablo = "Kodlar" & sayac
        Sql("master", "CREATE TABLE " & tablo & "(Kod CHAR(5))")
        Sql("master", "INSERT INTO " & tablo & " VALUES (@SQLALAN1)", "A12")
        Dim f = Baglan()
        f.CheckBox16.Checked = True
        f.ComboBox7.SelectedItem = tablo
        ' Command4 sets the validation table and its column from the boxes.
        f.Command4.PerformClick()
        Assert.Equal(tablo, Module1.DogrulamaTablosu)
        Assert.Equal("Kod", Module1.DogrulamaAlani)
        ' Loading the format makes its first field, Öğrenci No, the validated one.
        MyProject.Forms.Sek_Oku.FmtYukle(Format)
        Module1.FmtSayaci = 1
        ' The decoded answers are set straight into Cozum, without a sheet being read.
        Module1.Cozum(1, 1) = deger : Module1.Cozum(1, 2) = "Ali"
        Module1.CiftCikisTepsisiVar = ciftTepsi
        Module1.SQLKullan = True
        Return Module1.GosterKontrol()
    End Function

    <Fact>
    Public Sub GosterKontrolPassesAValueFoundInTheValidationTable()
        ' "a12  " is found although it differs from the stored A12 in case and in trailing spaces.
        Assert.Equal(0, Dogrula("a12  ", True))
        Assert.True(Module1.no_problem)
    End Sub

    <Fact>
    Public Sub GosterKontrolFailsAValueMissingFromTheValidationTable()
        Assert.Equal(0, Dogrula("B99  ", True))
        Assert.False(Module1.no_problem)
    End Sub

    <Fact>
    Public Sub GosterKontrolWithOneTrayAsksAndRejectsTheSheetWhenTold()
        Dim goruldu = Yanitla("No", "Yes")
        Assert.Equal(1, Dogrula("B99  ", False))
        Assert.False(Module1.no_problem)
        ' The question names the validated field as the format writes it.
        Assert.Equal("sr8000hybrid:Hatalı kodlanan alan var (Öğrenci No)! Kaydedilsin mi?", goruldu(0))
    End Sub
End Class
