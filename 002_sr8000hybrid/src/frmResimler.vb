Imports System.IO

Public Class frmResimler



    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim filepath As String = ""

        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.Filter = "JPG Dosyaları (*.jpg)|*.jpg|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.InitialDirectory = fmt_yol

        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            ' With Multiselect on, FileName holds only the first picked file; just its folder is
            ' used below.
            filepath = OpenFileDialog1.FileName

        End If

        If filepath <> "" Then

            Dim fb = New FolderBrowserDialog()

            fb.SelectedPath = Path.GetDirectoryName(filepath)

            Dim dirC As New IO.DirectoryInfo(fb.SelectedPath)
            Dim folder_path As String = fb.SelectedPath
            Dim i As Integer = 0
            ' Appending "\" makes GetDirectoryName return the folder itself, e.g. "C:\scan"
            ' becomes "C:\scan\" and then "C:\scan".
            dirC = New IO.DirectoryInfo(Path.GetDirectoryName(folder_path & "\"))

            Dim fileC() As System.IO.FileInfo
            ' Only the top folder is searched, for files whose extension is .jpg in any case.
            fileC = dirC.GetFiles().Where(Function(fi) fi.Extension.ToLowerInvariant() = ".jpg").ToArray()


            For Each fiC In fileC
                Dim filename As String
                filename = fiC.FullName
                ' Each file's errors are its own.
                Err.Clear()


                Dim stream As System.IO.FileStream = _
        New System.IO.FileStream(filename, System.IO.FileMode.Open, _
        System.IO.FileAccess.Read)
                Dim resimC As Bitmap = _
System.Drawing.Bitmap.FromStream(stream)
                Clipboard.SetImage(resimC)


                Dim yeni_resimC As Bitmap

                Dim boyX, boyY As Integer
                boyX = 0
                boyY = 0


                ' Pixel sizes scale from 830x1170 at 100 dpi, an A4 portrait page; 300 dpi gives
                ' three times that, 2490x3510.
                If RadioButton36.Checked = True Then
                    boyX = 830
                    boyY = 1170
                End If
                If RadioButton37.Checked = True Then
                    boyX = 1245
                    boyY = 1755
                End If
                If RadioButton38.Checked = True Then
                    boyX = 1660
                    boyY = 2340
                End If
                If RadioButton39.Checked = True Then
                    boyX = 2490
                    boyY = 3510
                End If
                ' RadioButton55 is hidden in the designer, so the user cannot pick 600 dpi.
                If RadioButton55.Checked = True Then
                    boyX = 4980
                    boyY = 7020
                End If

                yeni_resimC = New Bitmap(boyX, boyY)

                ' SetResolution only records the dpi; the pixel count is fixed by the Bitmap size
                ' above.
                If RadioButton36.Checked = True Then
                    yeni_resimC.SetResolution(100, 100)
                End If
                If RadioButton37.Checked = True Then
                    yeni_resimC.SetResolution(150, 150)
                End If
                If RadioButton38.Checked = True Then
                    yeni_resimC.SetResolution(200, 200)
                End If
                If RadioButton39.Checked = True Then
                    yeni_resimC.SetResolution(300, 300)
                End If
                If RadioButton55.Checked = True Then
                    yeni_resimC.SetResolution(600, 600)
                End If


                Using g As Graphics = Graphics.FromImage(yeni_resimC)
                    ' The whole source is stretched to the page size, so its aspect ratio is not
                    ' kept.
                    g.DrawImage(resimC, New System.Drawing.Rectangle(0, 0, boyX, boyY), 0, 0, resimC.Width, resimC.Height, GraphicsUnit.Pixel)
                End Using

                ' The image reads from its stream until it is drawn. The source file is closed
                ' before Save writes the resized image over the same path.
                stream.Close()


                Dim compres As Long

                ' Val reads the leading number, so "abc" gives 0 and "75x" gives 75; values
                ' outside 0 to 100 become 10.
                compres = Val(TextBox13.Text)
                If compres < 0 Or compres > 100 Then compres = 10


                ' Define an EncoderParameters object.
                ' An EncoderParameters object has an array of EncoderParameter
                ' objects. In this case, there is only one
                ' EncoderParameter object in the array.
                Dim myImageCodecInfo As System.Drawing.Imaging.ImageCodecInfo
                Dim myEncoder As System.Drawing.Imaging.Encoder
                Dim myEncoderParameters As System.Drawing.Imaging.EncoderParameters
                Dim myEncoderParameter As System.Drawing.Imaging.EncoderParameter
                myImageCodecInfo = GetEncoder(Drawing.Imaging.ImageFormat.Jpeg)
                ' Create an Encoder object based on the GUID
                ' for the Quality parameter category.
                myEncoder = System.Drawing.Imaging.Encoder.Quality
                ' Create an EncoderParameters object.
                ' An EncoderParameters object has an array of EncoderParameter
                ' objects. In this case, there is only one
                ' EncoderParameter object in the array.
                myEncoderParameters = New System.Drawing.Imaging.EncoderParameters(1)
                ' Save the bitmap as a JPEG file with the chosen quality level.
                myEncoderParameter = New System.Drawing.Imaging.EncoderParameter(myEncoder, compres)
                myEncoderParameters.Param(0) = myEncoderParameter

                ' A file that could not be read or drawn is not saved over; a failed file shows its
                ' error, titled with its path, and is not counted.
                If Err.Number = 0 Then yeni_resimC.Save(filename, myImageCodecInfo, myEncoderParameters)
                If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, filename) : Continue For

                ' The source stays with the clipboard; the resized copy is freed at once.
                yeni_resimC.Dispose()
                resimC = Nothing

                i = i + 1
                ' Refresh repaints now, since the loop holds the UI thread until all files are
                ' done.
                Label1.Text = i.ToString
                Label1.Refresh()

            Next

            If i = fileC.Length Then MsgBox("işlem tamam")
        Else
            MessageBox.Show("Dosya seçilmedi.")
        End If
    End Sub
    ''' <summary>
    ''' Returns Nothing when no installed encoder matches the format.
    ''' </summary>
    Private Function GetEncoder(ByVal format As System.Drawing.Imaging.ImageFormat) As System.Drawing.Imaging.ImageCodecInfo

        Dim codecs As System.Drawing.Imaging.ImageCodecInfo() = System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders()

        Dim codec As System.Drawing.Imaging.ImageCodecInfo
        For Each codec In codecs
            If codec.FormatID = format.Guid Then
                Return codec
            End If
        Next codec
        Return Nothing

    End Function

End Class
