Imports System.Drawing.Imaging

' The licence dialog and the image resize window, each through its buttons. The modal
' boxes they open are answered from a timer, as a user would answer them.
<Collection("Program")>
Public Class SifreAlResimlerTests
    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test starts with this folder empty and
    ''' holding no licence file.
    ''' </summary>
    Private ReadOnly Temp As String = BosKlasor("sr8000sifre")

    <Fact>
    Public Sub WithoutALicenceFileTheRequestCodeAppearsAndTheLicenceStaysInvalid()
        ' The licence is looked for under AnaFolderAdi, so pointing it at the empty folder leaves
        ' the licence unset.
        Module1.AnaFolderAdi = Temp
        Module1.Sifre = ""
        Dim f As New SifreAl
        ' The request code is built from the date as a Turkish machine writes it (dd.MM.yyyy).
        Dim kultur = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("tr-TR")
        Try
            f.Show()
            ' Cancelling the date input leaves the label empty.
            Yanitla("Cancel")
            f.Command2.PerformClick()
            Assert.Equal("", f.Label1.Text)
            ' A day below 10 keeps its leading zero. The serial number's hex may be shorter than
            ' eight digits.
            Yanitla("OK=05.03.2024")
            f.Command2.PerformClick()
            Assert.Matches("^0503-2024-[0-9A-F]{1,4}-[0-9A-F]{0,4}" & vbCrLf & "Lütfen Karşı Şifreyi giriniz$", f.Label1.Text)
            Assert.NotEqual(-1, Module1.CheckIt("", " "))
        Finally
            ' Restoring in Finally holds even when an assertion throws.
            Threading.Thread.CurrentThread.CurrentCulture = kultur
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub TamamKeepsTheCounterCodeAndEscHidesTheDialog()
        Dim f As New SifreAl
        Module1.GeriDonus = ""
        f.Show()
        f.TextBox1.Text = "ABCD-1234"
        ' Command1 copies the typed code into Module1.GeriDonus.
        f.Command1.PerformClick()
        Assert.Equal("ABCD-1234", Module1.GeriDonus)
        ' The dialog is hidden, not disposed, so the same instance can be shown again below.
        Assert.False(f.Visible Or f.IsDisposed)
        f.Show()
        ' Command3 is the CancelButton, so pressing Esc triggers it.
        Assert.Same(f.Command3, f.CancelButton)
        f.CancelButton.PerformClick()
        Assert.False(f.Visible)
        f.Dispose()
    End Sub

    Private Shared Sub Jpeg(yol As String, w As Integer, h As Integer)
        Using b As New Bitmap(w, h), g = Graphics.FromImage(b)
            ' A white page with a blue ellipse on its top half and text below gives the JPEG real
            ' content to re-encode.
            g.Clear(Color.White)
            g.FillEllipse(Brushes.Blue, 0, 0, w, h \ 2)
            g.DrawString("Sayfa", SystemFonts.DefaultFont, Brushes.Black, 10, h \ 2)
            b.Save(yol, ImageFormat.Jpeg)
        End Using
    End Sub

    ' Picks one JPG of the folder in the resize window, with the given resolution and quality;
    ' gives the message boxes seen.
    Private Shared Function Boyutlandir(f As frmResimler, dpi As RadioButton, kalite As String, klasor As String) As List(Of String)
        f.Show()
        dpi.Checked = True
        f.TextBox13.Text = kalite
        ' Picking one JPG makes the job process every JPG of that file's folder.
        Dim goruldu = Yanitla("Open=" & Directory.GetFiles(klasor, "*.jpg").First())
        f.Button1.PerformClick()
        Return goruldu
    End Function

    <Fact>
    Public Sub EveryJpgOfThePickedFolderIsRedrawnAtThePageSizeOfTheResolution()
        Jpeg(Path.Combine(Temp, "a1.jpg"), 400, 560)
        ' The upper-case extension checks that JPGs are matched regardless of case. The PNG must
        ' be left untouched.
        Jpeg(Path.Combine(Temp, "b2.JPG"), 640, 480)
        File.WriteAllBytes(Path.Combine(Temp, "c3.png"), {1, 2, 3})
        Dim f As New frmResimler
        Dim goruldu = Boyutlandir(f, f.RadioButton37, "50", Temp)
        ' Label1 counts the files redrawn: 2.
        Assert.Equal("2", f.Label1.Text)
        For Each ad In {"a1.jpg", "b2.JPG"}
            Using b = Image.FromFile(Path.Combine(Temp, ad))
                ' The 400x560 page and the 640x480 page both come out 1245x1755, so the output
                ' size follows the resolution, not the source.
                Assert.Equal(New Drawing.Size(1245, 1755), b.Size)
                Assert.Equal(ImageFormat.Jpeg.Guid, b.RawFormat.Guid)
            End Using
        Next
        Assert.Equal({1, 2, 3}, File.ReadAllBytes(Path.Combine(Temp, "c3.png")))
        Assert.Equal({"sr8000hybrid:işlem tamam"}, goruldu)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AJpgThatCannotBeReadIsNotSavedOverAndTheJobSaysSo()
        Jpeg(Path.Combine(Temp, "a.jpg"), 400, 560)
        Dim bozuk = Path.Combine(Temp, "b.jpg")
        ' Three bytes are no JPEG. The file must keep its bytes, and only a.jpg is counted.
        File.WriteAllBytes(bozuk, {1, 2, 3})
        Dim f As New frmResimler
        Dim goruldu = Boyutlandir(f, f.RadioButton36, "50", Temp)
        Assert.Equal({1, 2, 3}, File.ReadAllBytes(bozuk))
        Assert.Equal("1", f.Label1.Text)
        ' The error message starts with the failing file's path and a colon.
        Assert.StartsWith(bozuk & ":", goruldu.Single())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AQualityOutside0To100Gives10()
        Dim sonuc As New List(Of Byte())
        ' Each quality runs in its own folder on an identical source image, so the output sizes
        ' can be compared.
        For Each kalite In {"10", "150", "100"}
            Dim klasor = Path.Combine(Temp, kalite)
            Directory.CreateDirectory(klasor)
            Jpeg(Path.Combine(klasor, "a.jpg"), 400, 560)
            Dim f As New frmResimler
            Boyutlandir(f, f.RadioButton36, kalite, klasor)
            f.Dispose()
            sonuc.Add(File.ReadAllBytes(Path.Combine(klasor, "a.jpg")))
        Next
        ' 150 gives the same bytes as 10, so an out-of-range quality falls back to 10.
        Assert.Equal(sonuc(0), sonuc(1))
        ' Quality 100 more than doubles the file compared with quality 10.
        Assert.True(sonuc(2).Length > sonuc(0).Length * 2)
    End Sub

    <Fact>
    Public Sub ACancelledPickSaysNoFileWasChosen()
        Dim f As New frmResimler
        f.Show()
        Dim goruldu = Yanitla("Cancel")
        f.Button1.PerformClick()
        ' The box has an empty title, hence the leading colon in "title:text".
        Assert.Equal({":Dosya seçilmedi."}, goruldu)
        Assert.Equal("", f.Label1.Text)
        f.Dispose()
    End Sub
End Class
