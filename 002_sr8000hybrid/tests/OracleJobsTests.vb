Imports Oracle.DataAccess.Client

' The settings window's jobs through the database client replacement, on SQLite files
' in a temporary folder named by SR8000_DB_DIR; the service is OKUMA.
<Collection("Program")>
Public Class OracleJobsTests
    ''' <summary>
    ''' Hazirla runs once, when the class is first used, so SR8000_DB_DIR names this folder before
    ''' any test opens a connection. Every test of the class shares the one OKUMA.db, which is why
    ''' each test creates tables under its own name.
    ''' </summary>
    Private Shared ReadOnly Klasor As String = Hazirla()

    Private Shared Function Hazirla() As String
        ' The "N" format gives the GUID as 32 hex digits without hyphens, so each run gets a new
        ' folder and a CREATE TABLE never meets a table left by an earlier run.
        Dim k = Path.Combine(Path.GetTempPath(), "oraclejobs" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(k)
        ' The service's file must exist. With an unknown service, the message names its missing
        ' .db file, as Button9WithAnUnknownServiceShowsTheMessage expects with YOK.db.
        File.WriteAllBytes(Path.Combine(k, "OKUMA.db"), {})
        Environment.SetEnvironmentVariable("SR8000_DB_DIR", k)
        Return k
    End Function

    ' Runs a statement straight on the service, to set up what a job reads.
    Private Shared Function Ora(komut As String, ParamArray degerler As Object()) As Integer
        ' The descriptor carries only the service name. The service picks the .db file in the
        ' SR8000_DB_DIR folder, so no host or port is needed here.
        Dim c As New OracleConnection("Data Source=(DESCRIPTION=(CONNECT_DATA=(SERVICE_NAME=OKUMA)))")
        c.Open()
        Dim cmd As New OracleCommand(komut, c)
        For i = 0 To degerler.Length - 1
            ' Values bind by position as SQLALAN1, SQLALAN2 and so on. These match the :SQLALANn
            ' placeholders in Module1.InsertKomutu, so the first value fills the first column.
            cmd.Parameters.Add("SQLALAN" & (i + 1), degerler(i))
        Next
        Dim sonuc As Integer = 0
        ' Only text starting with "Select", matched case-sensitively, is read, and its rows are
        ' counted. For example, one row inserted into Siniflar gives 1. Every other statement
        ' returns 0.
        If komut.StartsWith("Select") Then
            Using dr = cmd.ExecuteReader()
                While dr.Read() : sonuc += 1 : End While
            End Using
        Else
            cmd.ExecuteNonQuery()
        End If
        c.Close()
        Return sonuc
    End Function

    ' Opens the settings window of the running program on the client replacement's tab and connects.
    Private Shared Function Baglan(Optional servis As String = "OKUMA") As Ayarlar
        ' Tab 4 is the client replacement's tab. Ayarlar is the program's default instance, so
        ' every test reuses one window and its box contents carry over.
        Dim f = AyarlarAc(4)
        f.ComboBox13.Text = "localhost"
        f.TextBox60.Text = "1521"
        f.TextBox61.Text = servis
        f.TextBox59.Text = "okur"
        f.TextBox58.Text = "gizli"
        f.Button9.PerformClick()
        Return f
    End Function

    Private Shared Function Sutunlar(tablo As String) As String()
        Dim sonuc As New List(Of String)
        ' Reads only the schema through Module1.OracleBaglantisi, so Baglan must have connected
        ' first. Each entry is "NAME TYPE", for example "resim1 BLOB", in the table's column
        ' order.
        Using dr = New OracleCommand("Select * from " & tablo, Module1.OracleBaglantisi).ExecuteReader()
            For i = 0 To dr.FieldCount - 1
                sonuc.Add(dr.GetName(i) & " " & dr.GetDataTypeName(i))
            Next
        End Using
        Return sonuc.ToArray()
    End Function

    <Fact>
    Public Sub Button9ListsTheUsersTablesAndShowsTheValidationBoxes()
        ' An unquoted name is stored in upper case, which is why the list holds "SINIF". The table
        ' is created before Baglan so that Button9's listing includes it.
        Ora("CREATE TABLE Sinif(AD VARCHAR2(10))")
        Dim f = Baglan()
        Assert.Equal(ConnectionState.Open, Module1.OracleBaglantisi.State)
        Assert.Contains("SINIF", f.ComboBox11.Items.Cast(Of String)())
        ' The validation-table box and the table box get the same list.
        Assert.Equal(f.ComboBox11.Items.Cast(Of String)(), f.ComboBox10.Items.Cast(Of String)())
        Assert.True(f.ComboBox9.Visible And f.ComboBox10.Visible And f.Label63.Visible And f.Label64.Visible)
    End Sub

    <Fact>
    Public Sub Button9WithAnUnknownServiceShowsTheMessage()
        ' Answers are queued before the click because Button9 opens a modal box that the timer
        ' must close. goruldu fills as boxes appear, and Single requires exactly one.
        Dim goruldu = Yanitla("OK")
        Baglan("YOK")
        Assert.Contains("YOK.db", goruldu.Single())
    End Sub

    <Fact>
    Public Sub Button15CreatesTheResultsTableFromTheFormatAndRecreatesAnExistingOne()
        Dim fmt = Path.Combine(Klasor, "sinav.fmt")
        File.WriteAllLines(fmt, {"FMT;1;10", "Öğrenci No;Y;;GA;1;1;10;46;48;4;15;1;1;0123456789;5;0;1;;;;;0;", "Ad;Z;;AG;1;1;10;1;5;4;15;1;1;ABCDE;10;0;1;;;;;0;"})
        Dim f = Baglan()
        ' The answers go in order: the file dialog gets the format's path, then the input box gets
        ' the table name.
        Yanitla("Open=" & fmt, "OK=Sonuç")
        f.Button15.PerformClick()
        Assert.True(Module1.OracleKullan)
        ' "Sonuç" became "Sonuc" and "Öğrenci No" became "Ogrenci_No". Turkish letters are folded
        ' to ASCII, a space becomes an underscore, and the picture column follows the fields.
        Assert.Equal({"Ogrenci_No VARCHAR2", "Ad VARCHAR2", "resim1 BLOB"}, Sutunlar("Sonuc"))
        ' The string is compared exactly, including the two spaces before VALUES. Placeholders run
        ' over the fields first and the picture last.
        Assert.Equal("INSERT INTO Sonuc(Ogrenci_No, Ad, resim1)  VALUES (:SQLALAN1, :SQLALAN2, :SQLALAN3)", Module1.InsertKomutu)
        ' Inserting through the built command shows that its bind order fits the new columns.
        Ora(Module1.InsertKomutu, "12345", "Ali", New Byte() {1})

        ' The third answer, "Yes", agrees to drop and recreate the table. Only message boxes are
        ' recorded, so the file and name dialogs do not appear in goruldu.
        Dim goruldu = Yanitla("Open=" & fmt, "OK=Sonuç", "Yes")
        f.Button15.PerformClick()
        Assert.EndsWith("Bu tablo silinip tekrar yaratılsın mı?", goruldu.Single())
        ' The recreated table is empty, so the row inserted above is gone.
        Assert.Equal(0, Ora("Select * from Sonuc"))
    End Sub

    ' Three forms: the first repeats a name with Turkish letters, only the second has pictures.
    ' The table takes a row bound as a Read binds it.
    <Fact>
    Public Sub Button15NamesRepeatedFieldsApartAndListsTheSecondFormsPicturesAfterTheFields()
        Dim fmt = Path.Combine(Klasor, "uclu.fmt")
        Dim alan = ";;;;1;1;1;1;5;4;15;1;1;0123456789;5;0;1;;;;;0;"
        File.WriteAllLines(fmt, {"FMT;0;10", "Öğrenci No" & alan, "Öğrenci No" & alan, "Öğrenci No" & alan, "FMT;2;10", "Ad" & alan, "FMT;0;10", "Soyad" & alan})
        Dim f = Baglan()
        Yanitla("Open=" & fmt, "OK=Siniflar")
        f.Button15.PerformClick()
        ' Repeated names get suffixes 1 and 2 in order of appearance. Every form's fields come
        ' first, and the second form's two picture columns come after all of them.
        Assert.Equal({"Ogrenci_No VARCHAR2", "Ogrenci_No1 VARCHAR2", "Ogrenci_No2 VARCHAR2", "Ad VARCHAR2", "Soyad VARCHAR2", "resim1 BLOB", "resim2 BLOB"}, Sutunlar("Siniflar"))
        ' Seven values, one per column in the order shown above.
        Ora(Module1.InsertKomutu, "1", "2", "3", "Ali", "Can", New Byte() {1}, New Byte() {2})
        Assert.Equal(1, Ora("Select * from Siniflar"))
        ' Button15 set OracleKullan to True. Clearing it keeps later reads in the shared
        ' collection from writing to this database.
        Module1.OracleKullan = False
    End Sub

    ' The table-create button before any connection.
    <Fact>
    Public Sub Button15WithoutAConnectionShowsTheMessage()
        Dim f = AyarlarAc(4)
        ' The connection is dropped after the window opens, so Button15 meets no connection at
        ' all.
        Module1.OracleBaglantisi = Nothing
        Dim goruldu = Yanitla("Open=" & Ornek, "OK=Sonuç")
        f.Button15.PerformClick()
        ' Exactly one message box appears. The queued answers allow for the job asking for a file
        ' and a name first.
        Assert.Single(goruldu)
        Module1.OracleKullan = False
    End Sub

    <Fact>
    Public Sub Button14ShowsAtMost100RowsWithPictures()
        Ora("CREATE TABLE Liste(NO VARCHAR2(5), AD VARCHAR2(10), resim1 blob)")
        Dim png As New MemoryStream
        Using b As New Bitmap(4, 4)
            b.Save(png, Imaging.ImageFormat.Png)
        End Using
        ' 101 rows, one more than the grid may show.
        For i = 1 To 101
            Ora("INSERT INTO Liste VALUES (:SQLALAN1, :SQLALAN2, :SQLALAN3)", i.ToString(), "Ali", png.ToArray())
        Next
        Dim f = Baglan()
        ' The name is given in upper case, as the list holds it.
        f.ComboBox11.SelectedItem = "LISTE"
        f.Button14.PerformClick()
        Dim g As DataGridView = f.Grid2
        Assert.Equal(100, g.RowCount)
        ' Headers keep the stored upper-case column names.
        Assert.Equal("AD", g.Columns(1).HeaderText)
        ' Row index 99 is the last of the 100 rows shown.
        Assert.Equal("Ali", CStr(g(1, 99).Value))
        ' A blob cell holding PNG bytes is shown as an Image.
        Assert.IsAssignableFrom(Of Image)(g(2, 0).Value)
    End Sub

    ' A format with an image part and no crop template: Oku stores the sheet's whole image, and
    ' Tablo Seç shows it.
    <Fact>
    Public Sub ASheetReadWithoutACropTemplateIsStoredWithItsImageAndButton14ShowsIt()
        Dim f = Baglan()
        ' Builds the Okunan table from the sample format. This sets InsertKomutu and OracleKullan,
        ' which the read below uses.
        Yanitla("Open=" & Ornek, "OK=Okunan")
        f.Button15.PerformClick()
        ' No crop template: as at the start.
        Module1.SQLKullan = False : Module1.CropSayaci = 0
        ' A freshly allocated region array is all zeros, so no crop region is defined.
        ReDim Module1.Parcalanacak(50, 1, 4)
        Oku(Klasor, Sayfa)
        f.ComboBox11.Text = "Okunan"
        f.Button14.PerformClick()
        ' Column 4 holds the picture. Its 100x80 size equals the whole sheet image that Oku
        ' writes, so nothing was cropped.
        Assert.Equal(New Drawing.Size(100, 80), CType(f.Grid2(4, 0).Value, Image).Size)
    End Sub

    <Fact>
    Public Sub Button8DisconnectsSoAReadInsertsNoRow()
        Ora("CREATE TABLE Kesik(NO VARCHAR2(3), CEVAP VARCHAR2(10), KITAPCIK VARCHAR2(1), BARKOD VARCHAR2(13), resim1 blob)")
        Dim f = Baglan()
        ' The command is set by hand instead of through Button15. Its five placeholders fit
        ' Kesik's five columns.
        Module1.InsertKomutu = "INSERT INTO Kesik VALUES (:SQLALAN1, :SQLALAN2, :SQLALAN3, :SQLALAN4, :SQLALAN5)"
        ' Both flags point at this database, so only Button8's disconnect can stop the insert.
        Module1.OracleKullan = True : Module1.SQLKullan = False
        f.Button8.PerformClick()
        Oku(Klasor, Sayfa)
        ' Ora opens its own connection, so it can count rows after the window's connection is
        ' gone.
        Assert.Equal(0, Ora("Select * from Kesik"))
    End Sub

    <Fact>
    Public Sub ComboBox10ListsTheColumnsOfTheChosenTable()
        Ora("CREATE TABLE Dersler(KOD VARCHAR2(5), ACIKLAMA VARCHAR2(20))")
        Dim f = Baglan()
        f.ComboBox10.SelectedItem = "DERSLER"
        ' The chosen table's columns are listed in table order.
        Assert.Equal({"KOD", "ACIKLAMA"}, f.ComboBox9.Items.Cast(Of String)().ToArray())
    End Sub

    ' A sheet whose first field is marked for validation, looked up in a table's KOD column.
    Private Shared Function Dogrula(deger As String, ciftTepsi As Boolean) As Integer
        ' A Static variable keeps its value between calls. Each call therefore makes a new table,
        ' KODLAR1, KODLAR2 and so on, in the shared OKUMA.db.
        Static sayac As Integer
        sayac += 1
        Dim tablo = "KODLAR" & sayac
        Ora("CREATE TABLE " & tablo & "(KOD VARCHAR2(5))")
        Ora("INSERT INTO " & tablo & " VALUES (:SQLALAN1)", "A1234")
        Dim f = Baglan()
        f.ComboBox10.SelectedItem = tablo
        Module1.SQLKullan = False
        Module1.OracleKullan = True
        ' Command4 takes the chosen table's only column, KOD, as the lookup column.
        f.Command4.PerformClick()
        Assert.Equal("KOD", Module1.DogrulamaAlani)
        Module1.omr_dosya = "sinav.fmt"
        ' Module1's state is set as a loaded format with one form and one field would set it,
        ' without reading a file. Index 0 of each array stays unused.
        Module1.ToplamFmtSayaci = 1 : Module1.FmtSayaci = 1
        ReDim Module1.RowCounts(1) : Module1.RowCounts(1) = 2
        ReDim Module1.DAdi(1, 1), Module1.UZUN(1, 1), Module1.Goster(1, 1), Module1.Cozum(1, 1), Module1.DogrulanacakAlan(1, 1)
        Module1.DAdi(1, 1) = "Kod" : Module1.UZUN(1, 1) = 5 : Module1.Goster(1, 1) = ""
        ' "1" marks field 1 for validation, and Cozum holds the decoded value that is looked up.
        Module1.DogrulanacakAlan(1, 1) = "1" : Module1.Cozum(1, 1) = deger
        ' With one tray, a failed lookup asks the user. With two trays, it fails without asking.
        Module1.CiftCikisTepsisiVar = ciftTepsi
        Return Module1.GosterKontrol()
    End Function

    <Fact>
    Public Sub GosterKontrolPassesAValueFoundInTheValidationTable()
        Assert.Equal(0, Dogrula("A1234", True))
        Assert.True(Module1.no_problem)
    End Sub

    <Fact>
    Public Sub GosterKontrolFailsAValueMissingFromTheValidationTable()
        Assert.Equal(0, Dogrula("B9999", True))
        Assert.False(Module1.no_problem)
    End Sub

    <Fact>
    Public Sub GosterKontrolWithOneTrayAsksAndRejectsTheSheetWhenTold()
        ' The first box, asking whether to save, gets "No", which gives the result 1. "Yes" waits
        ' for any box that follows.
        Dim goruldu = Yanitla("No", "Yes")
        Assert.Equal(1, Dogrula("B9999", False))
        Assert.False(Module1.no_problem)
        ' The question names the field by its DAdi value.
        Assert.Equal("sr8000hybrid:Hatalı kodlanan alan var (Kod)! Kaydedilsin mi?", goruldu(0))
    End Sub

    ' A lookup that cannot run, here on a closed connection, fails the sheet instead of passing it.
    <Fact>
    Public Sub GosterKontrolFailsTheSheetWhenTheLookupCannotRun()
        ' A first, passing call sets up the table and state. Closing the connection afterwards
        ' leaves the lookup as the only thing changed.
        Assert.Equal(0, Dogrula("A1234", True))
        Module1.OracleBaglantisi.Close()
        Assert.Equal(0, Module1.GosterKontrol())
        Assert.False(Module1.no_problem)
    End Sub
End Class
