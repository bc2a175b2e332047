' Helpers shared by the settings and reader forms: colour setup, Windows folder lookup, a licence
' key check, Turkish-style number parsing, loading a crop definition file and listing SQL Server
' instances. Colour data comes from module-level arrays indexed by a palette slot and is pushed
' onto controls of the Ayarlar and Sek_Oku forms. CheckIt decodes the stored key strings, fills
' NesOzel and TarihiAl, and mixes the key with the drive serial to produce its result code. CropAc
' fills Parcalanacak, CropSayaci and CropArka for later use by other code.
Imports System.Drawing
Partial Module Module1
    ''' <summary>
    ''' Index of the first crop row whose line began with "/", or the total row count when no such
    ''' line was read.
    ''' </summary>
    Public CropArka As Integer
    ''' <summary>
    ''' Licence date taken by CheckIt from the first two decoded key characters plus the rest of the
    ''' 9-character prefix.
    ''' </summary>
    Public TarihiAl As Date
    ''' <summary>
    ''' Decoded 9-character key prefix, a hyphen, then the last 9 decoded characters.
    ''' </summary>
    Public NesOzel As String
    ''' <summary>
    ''' Rows filled by CropAc; during reading it is also the index of the row being written.
    ''' </summary>
    Public CropSayaci As Int32
    Public HangiRenk As Int32

    ''' <summary>
    ''' Indexed as (row, 1, field 0..4), so CropAc needs at least 51 rows and 5 fields; each stored
    ''' text is converted to Int32, so fields must be numeric.
    ''' </summary>
    Public Parcalanacak(,,) As Int32
    ''' <summary>
    ''' Whole OLE colours per palette slot, passed straight to FromOle, unlike the per-channel
    ''' arrays below.
    ''' </summary>
    Public OnRenk() As Single
    Public OnKirmizi() As Single
    Public OnYesil() As Single
    Public OnMavi() As Single
    ''' <summary>
    ''' The ANSI call writes the path into a preallocated string and returns the number of
    ''' characters written.
    ''' </summary>
    Declare Ansi Function GetSystemDirectory Lib "kernel32" Alias "GetSystemDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer
    Declare Ansi Function GetWindowsDirectory Lib "kernel32" Alias "GetWindowsDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer
    Declare Function OMR_SendData Lib "SkDvSrSeries.dll" (ByRef buffer As Byte, ByRef length As Integer) As Integer
    Declare Function OMR_ReceiveData Lib "SkDvSrSeries.dll" (ByRef buffer As Byte, ByRef length As Integer) As Integer

    ''' <summary>
    ''' The HangiRenk slot styles the settings preview box and four sample labels; slots 1, 2 and 3
    ''' are fixed to the reader form's body, its text and picture boxes, and its grid.
    ''' </summary>
    Sub RenkAyarla()

        ' RGB packs the three channel values into an OLE colour and FromOle turns it into a .NET
        ' Color.
        Ayarlar.Picture2.BackColor = ColorTranslator.FromOle(RGB(ArkaKirmizi(HangiRenk), ArkaYesil(HangiRenk), ArkaMavi(HangiRenk)))
        Ayarlar.Picture2.ForeColor = ColorTranslator.FromOle(OnRenk(HangiRenk))
        'ayarlarda
        Ayarlar.Label73.BackColor = Ayarlar.Picture2.BackColor
        Ayarlar.Label73.ForeColor = ColorTranslator.FromOle(OnRenk(HangiRenk))
        Ayarlar.Label73.Visible = True
        ' Refresh repaints each label at once rather than when the message loop next runs.
        Ayarlar.Label73.Refresh()

        Ayarlar.Label74.BackColor = Ayarlar.Picture2.BackColor
        Ayarlar.Label74.ForeColor = ColorTranslator.FromOle(OnRenk(HangiRenk))
        Ayarlar.Label74.Visible = True
        Ayarlar.Label74.Refresh()

        Ayarlar.Label75.BackColor = Ayarlar.Picture2.BackColor
        Ayarlar.Label75.ForeColor = ColorTranslator.FromOle(OnRenk(HangiRenk))
        Ayarlar.Label75.Visible = True
        Ayarlar.Label75.Refresh()

        Ayarlar.Label76.BackColor = Ayarlar.Picture2.BackColor
        Ayarlar.Label76.ForeColor = ColorTranslator.FromOle(OnRenk(HangiRenk))
        Ayarlar.Label76.Visible = True
        Ayarlar.Label76.Refresh()
        'arkaplan sekok sekill paneller
        Dim Arkaplan As Color = ColorTranslator.FromOle(RGB(ArkaKirmizi(1), ArkaYesil(1), ArkaMavi(1)))
        Dim Yazi As Color = ColorTranslator.FromOle(RGB(OnKirmizi(1), OnYesil(1), OnMavi(1)))


        Sek_Oku.BackColor = Arkaplan
        Sek_Oku.ForeColor = Yazi
        Sek_Oku.Panel1.BackColor = Arkaplan
        Sek_Oku.Panel1.ForeColor = Yazi
        Sek_Oku.Panel2.BackColor = Arkaplan
        Sek_Oku.Panel2.ForeColor = Yazi

        Sek_Oku.Label9.BackColor = Arkaplan
        Sek_Oku.Label9.ForeColor = Yazi

        Sek_Oku.Label17.BackColor = Arkaplan
        Sek_Oku.Label17.ForeColor = Yazi


        Sek_Oku.Label19.BackColor = Arkaplan
        Sek_Oku.Label19.ForeColor = Yazi

        Sek_Oku.Label21.BackColor = Arkaplan
        Sek_Oku.Label21.ForeColor = Yazi
        Sek_Oku.Label1.BackColor = Arkaplan
        Sek_Oku.Label1.ForeColor = Yazi

        ' Slot 2 styles the text box and picture boxes.
        Arkaplan = ColorTranslator.FromOle(RGB(ArkaKirmizi(2), ArkaYesil(2), ArkaMavi(2)))
        Yazi = ColorTranslator.FromOle(RGB(OnKirmizi(2), OnYesil(2), OnMavi(2)))

        Sek_Oku.TextBox1.BackColor = Arkaplan
        Sek_Oku.PictureBox8.BackColor = Arkaplan
        Sek_Oku.PictureBox3.BackColor = Arkaplan
        Sek_Oku.PictureBox2.BackColor = Arkaplan
        Sek_Oku.TextBox1.ForeColor = Yazi
        Sek_Oku.PictureBox8.ForeColor = Yazi
        Sek_Oku.PictureBox3.ForeColor = Yazi
        Sek_Oku.PictureBox2.ForeColor = Yazi
        ' Slot 3 styles the grid; the button takes only the text colour.
        Arkaplan = ColorTranslator.FromOle(RGB(ArkaKirmizi(3), ArkaYesil(3), ArkaMavi(3)))
        Yazi = ColorTranslator.FromOle(RGB(OnKirmizi(3), OnYesil(3), OnMavi(3)))


        Sek_Oku.Grid1.BackColor = Arkaplan
        Sek_Oku.Grid1.ForeColor = Yazi
        Sek_Oku.Button13.ForeColor = Yazi


    End Sub

    Public Function GetSysDir() As String
        'sistem klasörünü verir
        On Error Resume Next

        Dim buf As String                        ' Get buffer
        Dim SysDir As Int16
        ' A 256-space buffer with a limit of 255 is passed; Left trims it to the returned length,
        ' and a return of 0 gives an empty string.
        buf = Space(256)
        SysDir = GetSystemDirectory(buf, 255)
        GetSysDir = Left(buf, SysDir)

    End Function
    Public Function GetWinDir() As String
        'windows klasörünü verir
        On Error Resume Next

        Dim buf As String                        ' Get buffer
        Dim SysDir As Int16
        buf = Space(256)
        SysDir = GetWindowsDirectory(buf, 255)
        GetWinDir = Left(buf, SysDir)

    End Function
    ''' <summary>
    ''' Returns 2 when the key date is over 365 days before the fixed reference date and the user
    ''' clicks OK (Cancel ends the program), -1 when the code mixed from the drive serial and key
    ''' matches the constant, and 0 otherwise.
    ''' </summary>
    Public Function CheckIt(ByRef gelen As String, ByRef gelen2 As String) As Integer




        On Error Resume Next

        Dim t1, t2, bakilacak, harf, Dizi1, Dizi2, harf2 As String
        Dim Dizi3, Dizi4, DizX, DizY, DizF As String
        Dim Pnokta As Integer
        Dim refnum, refnum2, ilecikecek, NesMusteri, NesSerial As String
        Dim Pc1 As Int16
        Dim Sayac1 As Integer
        Dim komple2 As String
        Dim nokta, nokta2 As Integer

        Dim hexHarf As Object
        hexHarf = New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "A", "B", "C", "D", "E", "F"}
        Dim uzunluk As Integer
        Dizi1 = ""

        uzunluk = Len(gelen)
        For Sayac1 = 1 To uzunluk
            ' Every character is shifted down 30 code points; for example "O" (79) becomes "1"
            ' (49).
            Dizi1 = Dizi1 & Chr(Asc(Mid(gelen, Sayac1, 1)) - 30)
        Next

        refnum = Right(Dizi1, 9)


        ' nokta ends as the position of the second hyphen, or 0 when there are fewer than two.
        nokta = InStr(Dizi1, "-")
        nokta = InStr(nokta + 1, Dizi1, "-")

        ' The text before the trailing 9-character reference, capped at 19 characters, is what
        ' later steps slice.
        nokta2 = InStr(Dizi1, refnum)
        If nokta2 > 20 Then nokta2 = 20
        bakilacak = Mid(Dizi1, 1, nokta2 - 1)


        NesMusteri = Left(Dizi1, 9)
        NesOzel = NesMusteri & "-" & refnum

        ' If the built text cannot be converted to a Date, the error is skipped and the default
        ' stays.
        TarihiAl = "01.01.2001"
        If Len(NesMusteri) > 2 Then
            TarihiAl = Mid(NesMusteri, 1, 2) & "-" & Mid(NesMusteri, 3)
        Else
            ' A prefix of two characters or fewer skips the expiry check.
            GoTo YoksaSuAnkineAlalim
        End If

        Dizi4 = Mid(bakilacak, nokta + 1)
        DizY = "C:\"
        DizX = ""
        DizF = ""


        Dim gun As System.TimeSpan

        gun = #7/7/2021# - TarihiAl

        Dim metin As String
        metin = ""
        ' Lisan 0 gives Turkish text, 1 English; any other value leaves the prompt empty.
        Select Case Lisan

            Case 0
                metin = "Bu sürümü bilgisayarınızda kullanmak için yeni şifre almanız gerekir" & Chr(13)
                metin = metin & "Yeni şifre almak için Tamam tıklayınız. Eski sürüm için İptal tıklayınız" & Chr(13) & Chr(13)
                metin = metin & "Hatırlatma: Lisans kaydı için yazılımı 'Yönetici' olarak çalıştırmalısınız"

            Case 1
                metin = "You need to get a new password to run this version on your PC." & Chr(13)
                metin = metin & "To get the new password click OK. For the old version click Cancel." & Chr(13) & Chr(13)
                metin = metin & "Reminder: To save the licence info you need to run this software as 'Admistrator'."

        End Select


        ' A bare number parses as days, so this is 365 days.
        Dim gunT As TimeSpan = TimeSpan.Parse("365")

        If (gun > gunT) Then
            Dim sonuc As Microsoft.VisualBasic.MsgBoxResult

            sonuc = MsgBox(metin, MsgBoxStyle.OkCancel)
            If sonuc = MsgBoxResult.Cancel Then
                End
            End If

            Return 2
        End If
YoksaSuAnkineAlalim:

        ' A missing second key, or one equal to the first, skips its decoding and goes straight to
        ' the drive check.
        If gelen2 = "" Or gelen2 = gelen Then
            GoTo AcikAnahtarOku
        End If
        Dizi2 = ""
        Dim Dizi1b As String
        Dizi1b = ""
        uzunluk = Len(gelen2)
        For Sayac1 = 1 To uzunluk
            Dizi1b = Dizi1b & Chr(Asc(Mid(gelen2, Sayac1, 1)) - 30)
        Next

        refnum2 = Right(Dizi1b, 8)

        nokta2 = InStr(Dizi1b, "-")
        nokta2 = InStr(nokta2 + 1, Dizi1b, "-")
        Pnokta = InStr(Dizi1b, refnum2)

        If Pnokta < 2 Then
            komple2 = " "
        Else
            komple2 = Mid(Dizi1b, 1, Pnokta - 1)
        End If
        komple2 = Mid(Dizi1b, 1, Pnokta - 1)
        ilecikecek = Left(Dizi1b, 9)
        NesSerial = ilecikecek & "-" & refnum2
        Dizi3 = Mid(komple2, nokta + 1)
        t1 = ""


        Dizi2 = ""
        uzunluk = Len(Dizi1b)

        For Sayac1 = 1 To uzunluk
            harf = Mid(Dizi1b, Sayac1, 1)
            harf2 = Mid(NesMusteri, Sayac1, 1)
            If harf = "-" Or harf = " " Then
                t1 = t1 & harf
            Else
                ' Hex value of the key character plus 5, plus the hex value of the prefix
                ' character at the same place, plus the position, folded into 0..15; non-hex or
                ' missing characters count as 0. Example: "3" with "A" at position 1 gives
                ' 3+5+10+1 = 19, then 3.
                Pc1 = Val("&H" & harf) + 5 + Val("&H" & harf2) + Sayac1
                If Pc1 > 15 Then Pc1 = Pc1 - 16
                If Pc1 > 15 Then Pc1 = Pc1 - 16
                Dizi2 = Dizi2 + hexHarf(Pc1)
            End If


        Next
        t2 = Dizi2

AcikAnahtarOku:

        DizY = "C:\"
        DizX = "C"
        DizF = "0000-0000"

        Dim fso As Object
        Dim drv As Object
        Dim MySerial As Long
        Dim NesTextbox As String


        ' FileSystemObject is late bound; the drive holding the application folder is used, and -1
        ' stands in when it is not ready.
        fso = CreateObject("Scripting.FileSystemObject")

        drv = fso.GetDrive(fso.GetDriveName(System.AppDomain.CurrentDomain.BaseDirectory))
        If drv.IsReady Then
            MySerial = drv.SerialNumber
        Else
            MySerial = -1
        End If
        drv = Nothing
        fso = Nothing

        ' A negative serial widens to 64 bits, so Hex gives 16 digits and the low 8 are taken from
        ' position 9; a positive one like 1A2B3C4D becomes "1A2B-3C4D", and -1 becomes
        ' "FFFF-FFFF".
        NesTextbox = Hex(MySerial)
        If Len(NesTextbox) < 9 Then
            NesTextbox = Mid(NesTextbox, 1, 4) & "-" & Mid(NesTextbox, 5)
        Else
            NesTextbox = Mid(NesTextbox, 9, 4) & "-" & Mid(NesTextbox, 13)
        End If

        If Len(NesTextbox) > 9 Then NesTextbox = Mid(NesTextbox, 1, 9)
        t1 = ""

        For Sayac1 = 1 To Len(NesTextbox)
            harf = Mid(NesTextbox, Sayac1, 1)
            harf2 = Mid(NesMusteri, Sayac1, 1)
            If harf = "-" Or harf = " " Then
                t1 = t1 & harf
            Else
                ' Positions run at most to 9, so the sum is at most 15+5+15+9 = 44 and two
                ' subtractions always land in 0..15.
                Pc1 = Val("&H" & harf) + 5 + Val("&H" & harf2) + Sayac1
                If Pc1 > 15 Then Pc1 = Pc1 - 16
                If Pc1 > 15 Then Pc1 = Pc1 - 16
                t1 = t1 + hexHarf(Pc1)
            End If


        Next

        NesTextbox = t1
        ' With a 9-character prefix and a hyphen, the mixed serial starts at position 11, which
        ' the next loop reads.
        NesTextbox = NesMusteri & "-" & NesTextbox
        t1 = ""
        For Sayac1 = 1 To 9
            harf = Mid(refnum, Sayac1, 1)     ' yeni
            harf2 = Mid(NesTextbox, Sayac1 + 10, 1) 'yeni
            If harf = "-" Then
                t1 = t1 & harf
            Else
                ' The sum ranges from -4 to 34, so two steps either way bring it into 0..15;
                ' example: "2" at position 1 with "C" gives 2-1+5+12 = 18, then 2.
                Pc1 = Val("&H" & harf) - Sayac1 + 5 + Val("&H" & harf2)
                If Pc1 < 0 Then Pc1 = Pc1 + 16
                If Pc1 < 0 Then Pc1 = Pc1 + 16
                If Pc1 > 15 Then Pc1 = Pc1 - 16
                If Pc1 > 15 Then Pc1 = Pc1 - 16
                t1 = t1 + hexHarf(Pc1)
            End If
        Next

        If t1 = "F947-CA67" Then Return -1

        Return 0


    End Function
    ''' <summary>
    ''' Treats "." as a thousands mark and the first "," as the decimal mark; "1.234,5" becomes
    ''' "1234;5", then "1234.5", giving 1234.5. The caller's string is changed because it is passed
    ''' ByRef.
    ''' </summary>
    Public Function Val_Turk(ByRef Dizisi As String) As Double
        On Error Resume Next
        Dim Sayac As Int32
        Sayac = InStr(Dizisi, ",")
        If Sayac > 0 Then
            Dizisi = Mid(Dizisi, 1, Sayac - 1) & ";" & Mid(Dizisi, Sayac + 1)
        End If
        Do
            Sayac = InStr(Dizisi, ".")
            If Sayac > 0 Then
                Dizisi = Mid(Dizisi, 1, Sayac - 1) & Mid(Dizisi, Sayac + 1)
            End If
        Loop Until Sayac < 1
        Sayac = InStr(Dizisi, ";")
        If Sayac > 0 Then
            Dizisi = Mid(Dizisi, 1, Sayac - 1) & "." & Mid(Dizisi, Sayac + 1)
        End If

        Val_Turk = Val(Dizisi)
    End Function
    ''' <summary>
    ''' Each line holds three or five "="-separated fields; reading stops at the first empty line or
    ''' "}", or once 51 rows are stored.
    ''' </summary>
    Public Sub CropAc(ByVal gelen As String)
        Dim baslik, kriter As String
        Dim ih As Int32
        Dim ihOpen As Boolean
        ihOpen = False
        kriter = ""
        If gelen = "" Then Exit Sub
        Err.Clear()

        ' A file that is missing or locked ends the sub quietly; later lines run without a trap.
        On Error Resume Next
        Dim objReader As New System.IO.StreamReader(gelen, System.Text.Encoding.GetEncoding("UTF-8"))
        If Err.Number <> 0 Then
            objReader.Close()
            Err.Clear()
            Exit Sub
        End If
        On Error GoTo 0
        CropSayaci = 0

        Do While objReader.Peek() >= 0
            baslik = objReader.ReadLine()

            If Len(baslik) = 0 Then Exit Do
            If baslik = "" Or baslik = "}" Or baslik = vbCrLf Then Exit Do

            ' Only the first "/" line sets CropArka; the slash is removed before splitting.
            If Mid(baslik, 1, 1) = "/" Then
                If Not ihOpen Then
                    CropArka = CropSayaci
                    ihOpen = True
                End If
                baslik = Mid(baslik, 2)
            End If

            ' Each line needs at least two "=" signs; with trapping off, a missing one would give
            ' Mid a negative length and raise an error.
            ih = InStr(baslik, "=") - 1
            kriter = Mid(baslik, 1, ih)
            Parcalanacak(CropSayaci, 1, 0) = kriter
            baslik = Mid(baslik, ih + 2)

            ih = InStr(baslik, "=") - 1
            kriter = Mid(baslik, 1, ih)
            Parcalanacak(CropSayaci, 1, 1) = kriter
            baslik = Mid(baslik, ih + 2)


            ' A line with a third "=" has five fields; otherwise the rest is field 2 and fields 3
            ' and 4 are set to 0.
            If InStr(baslik, "=") > 0 Then
                ih = InStr(baslik, "=") - 1
                kriter = Mid(baslik, 1, ih)
                Parcalanacak(CropSayaci, 1, 2) = kriter
                baslik = Mid(baslik, ih + 2)

                ih = InStr(baslik, "=") - 1
                kriter = Mid(baslik, 1, ih)
                Parcalanacak(CropSayaci, 1, 3) = kriter
                baslik = Mid(baslik, ih + 2)
                kriter = baslik
                Parcalanacak(CropSayaci, 1, 4) = kriter


            Else
                kriter = baslik
                Parcalanacak(CropSayaci, 1, 2) = kriter
                Parcalanacak(CropSayaci, 1, 3) = 0
                Parcalanacak(CropSayaci, 1, 4) = 0
            End If

            CropSayaci = CropSayaci + 1
            baslik = Mid(baslik, ih + 2)

            ' Rows 0 to 50 can be filled before the loop stops.
            If CropSayaci > 50 Then Exit Do
        Loop

        objReader.Close()
        If Not ihOpen Then
            CropArka = CropSayaci
        End If

    End Sub
    ''' <summary>
    ''' Enumerating instances can take a while, so DoEvents lets the form repaint before the wait
    ''' cursor appears.
    ''' </summary>
    Public Sub SunuculariKontrolEt()
        On Error Resume Next
        Application.DoEvents()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Create the SqlDataSourceEnumerator instance.
        Dim instance As System.Data.Sql.SqlDataSourceEnumerator = System.Data.Sql.SqlDataSourceEnumerator.Instance

        ' Retrieve a DataTable containing the available instances of SQL Server.
        Dim table As DataTable = instance.GetDataSources()
        ' When the enumerator fails there is no table, and Resume Next would step into the loop
        ' and add one empty entry instead of the fallback below.
        If table Is Nothing Then table = New DataTable

        ' Clear all available items in ComboBox4.
        Ayarlar.ComboBox4.Items.Clear()

        ' Fill ComboBox4 with available instances of SQL Server.
        Dim row As DataRow
        For Each row In table.Rows
            Dim itm As String = ""
            Dim col As DataColumn

            For Each col In table.Columns
                If col.ColumnName = "ServerName" Then
                    ' The item text follows the table's column order, giving "server\instance -
                    ' Sürüm: version" when ServerName comes first.
                    itm = itm + row(col) + "\"
                End If
                If col.ColumnName = "InstanceName" Then
                    itm += row(col)
                End If

                If col.ColumnName = "Version" Then
                    itm = itm + " - Sürüm: " + row(col)
                End If

            Next

            Ayarlar.ComboBox4.Items.Add(itm)
        Next
        ' When nothing is found, the local SQLEXPRESS instance is offered so the selection below
        ' always has an item.
        If Ayarlar.ComboBox4.Items.Count = 0 Then
            Ayarlar.ComboBox4.Items.Add(".\SQLEXPRESS")

        End If
        ' Set the selection to the first item in the ComboBox.
        Ayarlar.ComboBox4.SelectedIndex = 0
        ' The cursor is reset here, so it only returns to normal if the lines above run through to
        ' this point.
        Cursor.Current = Cursors.Default
    End Sub

End Module
