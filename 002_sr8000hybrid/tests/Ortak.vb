Imports sr8000hybrid.My

' What the test files share.
Friend Module Ortak
    Private WithEvents Saat As New Timer With {.Interval = 50}
    Private Sira As Queue(Of String), Goruldu As List(Of String), Bitti As New HashSet(Of Form)

    ' Answers the next modal dialogs in turn, as a user would: a button's text, after "Button=text"
    ' first types the text into the input box or file name box. Message boxes past the answers are
    ' closed. Each message box goes into the list returned as "title:text".
    Function Yanitla(ParamArray yanitlar As String()) As List(Of String)
        Saat.Stop()
        Sira = New Queue(Of String)(yanitlar) : Goruldu = New List(Of String) : Bitti.Clear()
        Saat.Start()
        Return Goruldu
    End Function

    Private Sub Saat_Tick() Handles Saat.Tick
        Dim f = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal AndAlso Not Bitti.Contains(x))
        Dim m = f?.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If f Is Nothing OrElse Sira.Count = 0 AndAlso m Is Nothing Then Return
        Bitti.Add(f)
        If m IsNot Nothing Then Goruldu.Add(f.Text & ":" & CStr(m.GetValue(f)))
        If Sira.Count = 0 Then
            ' A box of another thread (a run's worker) is closed on that thread.
            f.Invoke(Sub() f.Close())
            Return
        End If
        Dim y = Sira.Dequeue().Split({"="c}, 2)
        If y.Length = 2 Then
            f.Controls.Cast(Of Control)().First(Function(c) TypeOf c Is TextBox OrElse TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown).Text = y(1)
        End If
        f.Controls.OfType(Of Button)().First(Function(b) b.Text = y(0)).PerformClick()
    End Sub

    ' A fresh empty folder of that name in the temporary folder.
    Function BosKlasor(ad As String) As String
        Dim d = Path.Combine(Path.GetTempPath(), ad)
        If Directory.Exists(d) Then Directory.Delete(d, True)
        Directory.CreateDirectory(d)
        Return d
    End Function

    ' Puts the sheets into a fresh hopper folder and points the scanner stand-in at it.
    Function Hopper(ParamArray sheets() As String) As String
        Dim d = BosKlasor("sr8000hopper")
        For i = 0 To sheets.Length - 1
            File.WriteAllText(Path.Combine(d, (i + 1).ToString("000") & ".txt"), sheets(i))
        Next
        Environment.SetEnvironmentVariable("SKDV_HOPPER", d)
        Return d
    End Function

    ' The sample format beside the program, and a sheet of it that passes its checks.
    Friend ReadOnly Ornek As String = Path.Combine(MyProject.Application.Info.DirectoryPath, "ornek.fmt")
    Friend ReadOnly Sayfa As String = "F 9" & vbLf & "F 0" & New String("0"c, 46) & "9" & vbLf & "B 0000009" & vbLf & "C A 0003" & vbLf

    ' Reads the sheets with the sample format through the main window's Oku into klasor\veri.txt;
    ' the first sheet has a 100x80 front image.
    Sub Oku(klasor As String, ParamArray sayfalar() As String)
        Dim f = MyProject.Forms.Sek_Oku
        f.Show()
        Using b As New Bitmap(100, 80)
            b.Save(Path.Combine(Hopper(sayfalar), "001F.jpg"), Imaging.ImageFormat.Jpeg)
        End Using
        Module1.MarkReaderHassasiyeti = False : Module1.SkewKullanilsin = False : Module1.SkewVar = False : Module1.BarkodVar = True
        f.FmtYukle(Ornek)
        Module1.AnaFolderAdi = klasor : Module1.ver_yol = klasor : Module1.Uzanti = "txt" : f.TextBox1.Text = "veri"
        Module1.AyracKullanilsin = False : Module1.Dursun = 1 : Module1.CiftCikisTepsisiVar = False
        f.Button2.PerformClick()
    End Sub

    ' Opens the settings window of the running program on a tab.
    Function AyarlarAc(sekme As Integer) As Ayarlar
        MyProject.Forms.Sek_Oku.Show()
        Dim f = MyProject.Forms.Ayarlar
        f.Show()
        f.TabControl1.SelectedIndex = sekme
        Application.DoEvents()
        Return f
    End Function
End Module
