Partial Friend Class Ayarlar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When CheckBox18 is checked, writes sifreyonetimi.ini as four lines of 2048 random
    ''' characters, each holding the text of one box at the same 25 fixed positions: TextBox68,
    ''' TextBox67, TextBox57 and TextBox58, in that order. A fifth line holds the sum of the
    ''' character codes of all four lines. Anything that reads the file must use the same positions,
    ''' line order and sum. When the box is unchecked, the file is deleted instead.
    ''' </summary>
    Private Sub Sifrele()
        Dim i As Integer
        Dim Ara As Integer
        Dim Data As String = ""
        Dim veri As String
        Dim verisayisi As Integer = 0
        If CheckBox18.Checked = True Then
            ' File number 245 is used for every write below. Output mode creates the file or
            ' replaces an existing one, so earlier contents never survive a save.
            FileOpen(245, AnaFolderAdi & "\sifreyonetimi.ini", OpenMode.Output)
            ' Seeding Rnd from the timer gives different filler on each save, so the same settings
            ' produce a different file each time.
            Randomize()

            For i = 1 To 2048
                ' Rnd lies in [0, 1), so Int(Rnd * 223 + 1) runs from 1 to 223 and Chr(31 + Ara)
                ' from code 32 to 254. Rnd 0.5 gives Int(112.5) = 112 and Chr(143). No filler
                ' character is below 32, so none is a line break.
                Ara = Int((Rnd() * 223) + 1)
                Data = Data & Chr(31 + Ara)
            Next i

            ' Trimming and padding with spaces makes the value exactly 25 characters when it was
            ' shorter, so "abc" fills slots 4 to 25 with spaces. Only characters 1 to 25 are
            ' placed, so anything past the 25th is not stored.
            veri = Trim(TextBox68.Text)
            If Len(veri) < 25 Then
                For i = 1 To 25 - Len(veri)
                    veri = veri & " "
                Next i
            End If
            ' The Mid statement overwrites one character in place without changing the length, so
            ' the line stays 2048 characters. The same position list is repeated unchanged for all
            ' four lines.
            Mid(Data, 963, 1) = Mid(veri, 1, 1)
            Mid(Data, 205, 1) = Mid(veri, 2, 1)
            Mid(Data, 719, 1) = Mid(veri, 3, 1)
            Mid(Data, 62, 1) = Mid(veri, 4, 1)
            Mid(Data, 1603, 1) = Mid(veri, 5, 1)
            Mid(Data, 449, 1) = Mid(veri, 6, 1)
            Mid(Data, 512, 1) = Mid(veri, 7, 1)
            Mid(Data, 108, 1) = Mid(veri, 8, 1)
            Mid(Data, 118, 1) = Mid(veri, 9, 1)
            Mid(Data, 89, 1) = Mid(veri, 10, 1)
            Mid(Data, 367, 1) = Mid(veri, 11, 1)
            Mid(Data, 166, 1) = Mid(veri, 12, 1)
            Mid(Data, 921, 1) = Mid(veri, 13, 1)
            Mid(Data, 829, 1) = Mid(veri, 14, 1)
            Mid(Data, 277, 1) = Mid(veri, 15, 1)
            Mid(Data, 59, 1) = Mid(veri, 16, 1)
            Mid(Data, 192, 1) = Mid(veri, 17, 1)
            Mid(Data, 1298, 1) = Mid(veri, 18, 1)
            Mid(Data, 328, 1) = Mid(veri, 19, 1)
            Mid(Data, 773, 1) = Mid(veri, 20, 1)
            Mid(Data, 916, 1) = Mid(veri, 21, 1)
            Mid(Data, 1887, 1) = Mid(veri, 22, 1)
            Mid(Data, 628, 1) = Mid(veri, 23, 1)
            Mid(Data, 508, 1) = Mid(veri, 24, 1)
            Mid(Data, 1499, 1) = Mid(veri, 25, 1)

            ' PrintLine ends the line with a newline, which keeps each value's line separate for
            ' reading back.
            PrintLine(245, Data)

            ' The sum is taken after the value is placed, so it covers the stored characters as
            ' well as the filler. Four lines made only of spaces would sum to 4 × 2048 × 32 =
            ' 262144.
            For i = 1 To 2048
                verisayisi = verisayisi + Asc(Mid(Data, i, 1))
            Next i


            Data = ""
            For i = 1 To 2048
                Ara = Int((Rnd() * 223) + 1)
                Data = Data & Chr(31 + Ara)
            Next i

            ' Second line, with the same layout, from TextBox67.
            veri = Trim(TextBox67.Text)
            If Len(veri) < 25 Then
                For i = 1 To 25 - Len(veri)
                    veri = veri & " "
                Next i
            End If
            Mid(Data, 963, 1) = Mid(veri, 1, 1)
            Mid(Data, 205, 1) = Mid(veri, 2, 1)
            Mid(Data, 719, 1) = Mid(veri, 3, 1)
            Mid(Data, 62, 1) = Mid(veri, 4, 1)
            Mid(Data, 1603, 1) = Mid(veri, 5, 1)
            Mid(Data, 449, 1) = Mid(veri, 6, 1)
            Mid(Data, 512, 1) = Mid(veri, 7, 1)
            Mid(Data, 108, 1) = Mid(veri, 8, 1)
            Mid(Data, 118, 1) = Mid(veri, 9, 1)
            Mid(Data, 89, 1) = Mid(veri, 10, 1)
            Mid(Data, 367, 1) = Mid(veri, 11, 1)
            Mid(Data, 166, 1) = Mid(veri, 12, 1)
            Mid(Data, 921, 1) = Mid(veri, 13, 1)
            Mid(Data, 829, 1) = Mid(veri, 14, 1)
            Mid(Data, 277, 1) = Mid(veri, 15, 1)
            Mid(Data, 59, 1) = Mid(veri, 16, 1)
            Mid(Data, 192, 1) = Mid(veri, 17, 1)
            Mid(Data, 1298, 1) = Mid(veri, 18, 1)
            Mid(Data, 328, 1) = Mid(veri, 19, 1)
            Mid(Data, 773, 1) = Mid(veri, 20, 1)
            Mid(Data, 916, 1) = Mid(veri, 21, 1)
            Mid(Data, 1887, 1) = Mid(veri, 22, 1)
            Mid(Data, 628, 1) = Mid(veri, 23, 1)
            Mid(Data, 508, 1) = Mid(veri, 24, 1)
            Mid(Data, 1499, 1) = Mid(veri, 25, 1)

            PrintLine(245, Data)

            For i = 1 To 2048
                verisayisi = verisayisi + Asc(Mid(Data, i, 1))
            Next i

            Data = ""
            For i = 1 To 2048
                Ara = Int((Rnd() * 223) + 1)
                Data = Data & Chr(31 + Ara)
            Next i
            ' Third line, from TextBox57.
            veri = Trim(TextBox57.Text)
            If Len(veri) < 25 Then
                For i = 1 To 25 - Len(veri)
                    veri = veri & " "
                Next i
            End If
            Mid(Data, 963, 1) = Mid(veri, 1, 1)
            Mid(Data, 205, 1) = Mid(veri, 2, 1)
            Mid(Data, 719, 1) = Mid(veri, 3, 1)
            Mid(Data, 62, 1) = Mid(veri, 4, 1)
            Mid(Data, 1603, 1) = Mid(veri, 5, 1)
            Mid(Data, 449, 1) = Mid(veri, 6, 1)
            Mid(Data, 512, 1) = Mid(veri, 7, 1)
            Mid(Data, 108, 1) = Mid(veri, 8, 1)
            Mid(Data, 118, 1) = Mid(veri, 9, 1)
            Mid(Data, 89, 1) = Mid(veri, 10, 1)
            Mid(Data, 367, 1) = Mid(veri, 11, 1)
            Mid(Data, 166, 1) = Mid(veri, 12, 1)
            Mid(Data, 921, 1) = Mid(veri, 13, 1)
            Mid(Data, 829, 1) = Mid(veri, 14, 1)
            Mid(Data, 277, 1) = Mid(veri, 15, 1)
            Mid(Data, 59, 1) = Mid(veri, 16, 1)
            Mid(Data, 192, 1) = Mid(veri, 17, 1)
            Mid(Data, 1298, 1) = Mid(veri, 18, 1)
            Mid(Data, 328, 1) = Mid(veri, 19, 1)
            Mid(Data, 773, 1) = Mid(veri, 20, 1)
            Mid(Data, 916, 1) = Mid(veri, 21, 1)
            Mid(Data, 1887, 1) = Mid(veri, 22, 1)
            Mid(Data, 628, 1) = Mid(veri, 23, 1)
            Mid(Data, 508, 1) = Mid(veri, 24, 1)
            Mid(Data, 1499, 1) = Mid(veri, 25, 1)

            PrintLine(245, Data)

            For i = 1 To 2048
                verisayisi = verisayisi + Asc(Mid(Data, i, 1))
            Next i

            Data = ""
            For i = 1 To 2048
                Ara = Int((Rnd() * 223) + 1)
                Data = Data & Chr(31 + Ara)
            Next i

            ' Fourth line, from TextBox58, the box Button9 passes as the Oracle Password.
            veri = Trim(TextBox58.Text)
            If Len(veri) < 25 Then
                For i = 1 To 25 - Len(veri)
                    veri = veri & " "
                Next i
            End If
            Mid(Data, 963, 1) = Mid(veri, 1, 1)
            Mid(Data, 205, 1) = Mid(veri, 2, 1)
            Mid(Data, 719, 1) = Mid(veri, 3, 1)
            Mid(Data, 62, 1) = Mid(veri, 4, 1)
            Mid(Data, 1603, 1) = Mid(veri, 5, 1)
            Mid(Data, 449, 1) = Mid(veri, 6, 1)
            Mid(Data, 512, 1) = Mid(veri, 7, 1)
            Mid(Data, 108, 1) = Mid(veri, 8, 1)
            Mid(Data, 118, 1) = Mid(veri, 9, 1)
            Mid(Data, 89, 1) = Mid(veri, 10, 1)
            Mid(Data, 367, 1) = Mid(veri, 11, 1)
            Mid(Data, 166, 1) = Mid(veri, 12, 1)
            Mid(Data, 921, 1) = Mid(veri, 13, 1)
            Mid(Data, 829, 1) = Mid(veri, 14, 1)
            Mid(Data, 277, 1) = Mid(veri, 15, 1)
            Mid(Data, 59, 1) = Mid(veri, 16, 1)
            Mid(Data, 192, 1) = Mid(veri, 17, 1)
            Mid(Data, 1298, 1) = Mid(veri, 18, 1)
            Mid(Data, 328, 1) = Mid(veri, 19, 1)
            Mid(Data, 773, 1) = Mid(veri, 20, 1)
            Mid(Data, 916, 1) = Mid(veri, 21, 1)
            Mid(Data, 1887, 1) = Mid(veri, 22, 1)
            Mid(Data, 628, 1) = Mid(veri, 23, 1)
            Mid(Data, 508, 1) = Mid(veri, 24, 1)
            Mid(Data, 1499, 1) = Mid(veri, 25, 1)

            PrintLine(245, Data)

            For i = 1 To 2048
                verisayisi = verisayisi + Asc(Mid(Data, i, 1))
            Next i

            ' The total is printed as text on its own last line. Closing handle 245 frees the file
            ' number for later use.
            PrintLine(245, verisayisi)
            FileClose(245)

        Else
            ' With the option off, the old file is removed rather than left holding earlier
            ' values.
            If IO.File.Exists(AnaFolderAdi & "\sifreyonetimi.ini") Then
                Kill(AnaFolderAdi & "\sifreyonetimi.ini")
            End If
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        On Error Resume Next

        Sifrele()
        ' Sifrele has no error trap and AyarKaydet leaves its error in Err, so each failed write is
        ' shown, titled with its file, and the saved label only when both files were written.
        Dim yazildi As Boolean = (Err.Number = 0)
        If Not yazildi Then MsgBox(Err.Description, MsgBoxStyle.Critical, "sifreyonetimi.ini")
        ' AyarDosyaAdi is shared state, so it is set to markreader.ini before AyarKaydet runs and
        ' later readers see that name.
        AyarDosyaAdi = "markreader.ini"
        AyarKaydet(AyarDosyaAdi)
        If Err.Number <> 0 Then yazildi = False : MsgBox(Err.Description, MsgBoxStyle.Critical, AyarDosyaAdi)
        ' Under Resume Next the language is applied even when a save failed.
        DilDegis()

        ' Both values are cleared first, then filled from the SQL combos and after that from the
        ' Oracle ones. If both flags are True, the Oracle choice wins because it is assigned last.
        ' A blank table name leaves both values empty.
        DogrulamaTablosu = ""
        DogrulamaAlani = ""
        If SQLKullan = True Then
            If Trim(ComboBox7.Text) <> "" Then
                DogrulamaTablosu = ComboBox7.Text
                DogrulamaAlani = ComboBox8.Text
            End If
        End If
        If OracleKullan = True Then
            If Trim(ComboBox10.Text) <> "" Then
                DogrulamaTablosu = ComboBox10.Text
                DogrulamaAlani = ComboBox9.Text
            End If
        End If

        ' Timer1_Tick hides Label80 again and stops the timer after its 21st tick.
        If yazildi Then
            Label80.Visible = True
            Timer1.Enabled = True
        End If

    End Sub

    Private Sub Check9_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check9.CheckedChanged
        ' Any state other than Unchecked, including Indeterminate, enables the separator box.
        If Check9.CheckState <> 0 Then
            Text10.Enabled = True
        Else
            Text10.Enabled = False
        End If
    End Sub

    Private Sub Text1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text1.TextChanged
        On Error Resume Next
        ' UCase makes "csv", "Csv" and "CSV" all switch to semicolon mode.
        If UCase(Text1.Text) = "CSV" Then
            AyracKullanilsin = True
            Check9.Enabled = False
            ' Setting CheckState raises Check9_CheckedChanged, which enables Text10. The disable
            ' on the last line of this branch therefore has to come after this step, or the box
            ' would stay enabled.
            Check9.CheckState = CheckState.Checked
            Text10.Text = ";"
            Ayrac = ";"
            Text10.Enabled = False
        Else
            ' Leaving CSV only unlocks the controls. Ayrac and AyracKullanilsin keep whatever
            ' values they had.
            Check9.Enabled = True
            Text10.Enabled = True
        End If
    End Sub

End Class
