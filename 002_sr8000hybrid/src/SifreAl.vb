''' <summary>
''' Builds a request code from the volume serial of the program's drive and a date the user types,
''' then collects the counter-code typed back. Command2 reads two lines from sys4104h.dll in
''' AnaFolderAdi and passes them to CheckIt. Only a result of 0 or 2, or a pending error, leads to
''' the date prompt. The code goes to Sifre and Label1. Command1 hands the reply to GeriDonus and
''' hides the form, and Command3 only hides it.
''' </summary>
Public Class SifreAl
    Dim gecstr As String
    Dim TarihiAl As Date
    Private Sub Command2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command2.Click

        On Error Resume Next

        Dim Sifre1, Sifre4, Sifre9, SifreInv As String
        Dim i As Integer
        Dim hanpart, hanyaz As Object
        Dim hanhex As String
        Dim sifrestr As String
        Dim TarihYaz, TarihYaz1, qr As String
        Dim tarihara1, Tarihara2, SifreYaz, SifreYaz1 As String
        Dim safhasist As String
        Dim HexFormat1 As Object = New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "A", "B", "C", "D", "E", "F"}
        Dim h As String, RozetNo As Object, Sonucx As String, yazilar As String, yazilar2 As String, YZ As String, eskikul As Long, toplamyap As Long, Demodurum As Integer
        Dim Line As String, Qrno As String

        Dim strFile As String
        h = GetSysDir()

        strFile = AnaFolderAdi & "\sys4104h.dll"

        Qrno = " "
        If Dir(strFile) = "" Then

        Else
            FileOpen(1, strFile, OpenMode.Input)
            Line = LineInput(1)
            gecstr = Line
            ' Lines longer than 28 characters are cut to 28 by keeping the first 19 and the last
            ' 9, so a 30-character line loses characters 20 and 21.
            If Len(gecstr) > 28 Then
                gecstr = Mid(gecstr, 1, 19) + Strings.Right(gecstr, 9)
            End If

            Line = LineInput(1)
            Qrno = Line
            ' Clearing here drops any error from reading the file, so only errors raised after
            ' this point, for example inside CheckIt, reach the Err.Number test below.
            Err.Clear()
            FileClose(1)
        End If
        Dim devamu As Boolean
        Dim hkayit, yazilar1 As String
        Dim GunSayisiStr As Integer, RozetTarihi As String, Errnos As Integer
        devamu = True
        Errnos = 0

        GunSayisiStr = CheckIt(gecstr, Qrno)

        If GunSayisiStr = 2 Or GunSayisiStr = 0 Then
            devamu = False
        Else
            devamu = True
        End If


        If Err.Number <> 0 Or devamu = False Then
            Dim SayOkuStr As String, UserNameStr As String
            SayOkuStr = "C:\"
            UserNameStr = " "
            Dim Diskadistr As String
            Diskadistr = " "
            Dim fs, drv, d, str, f, f1, g, ss As Object
            Dim dd As Long
            Dim hansayi As Short
            fs = CreateObject("Scripting.FileSystemObject")
            d = fs.GetDrive(fs.GetDriveName(System.AppDomain.CurrentDomain.BaseDirectory))

            With d
                If .IsReady Then
                    dd = .SerialNumber
                Else
                    dd = -1
                End If
            End With
            d = Nothing
            fs = Nothing

            ' Hex of a positive serial gives at most 8 digits, so &H1A2B3C4D becomes 1A2B-3C4D. A
            ' negative Long gives 16 digits of which the last 8 are kept, so -1 becomes FFFF-FFFF.
            Sifre = Hex(dd)
            If Len(Sifre) < 9 Then
                Sifre = Mid(Sifre, 1, 4) & "-" & Mid(Sifre, 5)
            Else
                Sifre = Mid(Sifre, 9, 4) & "-" & Mid(Sifre, 13)
            End If
            If Len(Sifre) > 9 Then Sifre = Mid(Sifre, 1, 9)
            TarihYaz = InputBox("Tarih giriniz")
            If TarihYaz = "" Then
                Exit Sub
            End If

            If IsDate(TarihYaz) = False Then
                Exit Sub
            End If
            TarihiAl = TarihYaz
            TarihYaz = Format(CDate(TarihYaz), "dd.MM.yyyy")
            tarihara1 = Trim(Year(TarihYaz) + 1) + Trim(Month(TarihYaz)) + Trim(Microsoft.VisualBasic.Day(TarihYaz))

            yazilar = ""
            YZ = ""
            yazilar1 = ""
            yazilar2 = ""
            If TarihYaz < CDate("08.01.2009") Then
                MsgBox("Sistem tarihini kontrol ediniz")
                End
            End If
            Sonucx = ""
            ' Each digit of the dd.MM.yyyy text becomes one hex digit, which for 0-9 is the digit
            ' itself, so the result is DDMM-YYYY; any other length sets Demomu and leaves through
            ' dema.
            For i = 1 To 10       'tarihi hexe cevir
                safhasist = Mid(TarihYaz, i, 1)
                If safhasist <> "." Then
                    hanhex = Val(safhasist)
                    Sonucx = Sonucx + Hex(hanhex)
                End If
            Next
            TarihYaz = Mid(Sonucx, 1, 4) + "-" + Mid(Sonucx, 5)
            If Len(TarihYaz) <> 9 Then
                Demomu = 1
                GoTo dema
            End If

            ' Each serial digit is shifted by 5, by the date digit at the same position and by its
            ' position, then reduced by 16 at most twice. Serial digit 1 with date digit 0 at
            ' position 1 gives 1+5+0+1 = 7, and the largest sum, 15+5+9+9 = 38, falls to 6. A dash
            ' or space is copied unchanged.
            For i = 1 To Len(Sifre)         ' hexlere ek sayı ekledim
                SifreYaz = Mid(Sifre, i, 1)
                SifreYaz1 = Mid(TarihYaz, i, 1)
                If SifreYaz = "-" Or SifreYaz = " " Then
                    YZ = YZ & SifreYaz
                Else
                    hansayi = Val("&H" + SifreYaz) + 5 + Val("&H" + SifreYaz1) + i
                    If hansayi > 15 Then hansayi = hansayi - 16
                    If hansayi > 15 Then hansayi = hansayi - 16
                    YZ = YZ + HexFormat1(hansayi)
                End If
            Next
            Sifre = YZ

            hkayit = TarihYaz + "-" + Sifre
            Sifre = TarihYaz + "-" + Sifre + vbCrLf + "Lütfen Karşı Şifreyi giriniz"
            Label1.Text = Sifre
        End If

        Exit Sub
dema:
        Demomu = 1
    End Sub

    Private Sub SifreAl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim Tarihal1 As String
        Tarihal1 = Format(DateAndTime.Now, "dd.MM.yyyy")
        ' Formatting Now and assigning the string back to a Date drops the time of day;
        ' CancelButton makes the Esc key trigger Command3.
        TarihiAl = Tarihal1
        Label1.Text = Sifre
        CancelButton = Command3
    End Sub

    Private Sub Command1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command1.Click
        On Error Resume Next
        GeriDonus = TextBox1.Text
        Hide()
    End Sub

    Private Sub Command3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command3.Click
        On Error Resume Next

        Hide()
    End Sub

End Class
