' Edits the red, green and blue values of one colour slot through three text boxes and previews
' the colour on Picture2. Button16 or Button17 first sets HangiRenk to slot 2 or 3, the slot the
' text handler then writes, and hides the other choices. CheckBox16 mirrors its state into
' SQLKullan. Timer1 hides Label80 after a fixed number of ticks.
Partial Friend Class Ayarlar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts Timer1 ticks. It is reset to 0 when the label hides, so the next run starts over.
    ''' </summary>
    Dim timersayac As Integer


    ''' <summary>
    ''' One handler serves all three boxes. Val reads each box, as the settings file is read, so an
    ''' empty box or a letter counts as 0. The flag makes nested TextChanged events return early
    ''' while this one runs.
    ''' </summary>
    Private Sub TextBox64_TextChanged(sender As Object, e As EventArgs) Handles TextBox64.TextChanged, TextBox65.TextChanged, TextBox66.TextChanged
        If _colorPickedFromImage = True Then Exit Sub
        _colorPickedFromImage = True

        If TextBox64.Text = "" Then
            ArkaKirmizi(HangiRenk) = 0
        Else
            ArkaKirmizi(HangiRenk) = Val(TextBox64.Text)
        End If
        If TextBox65.Text = "" Then
            ArkaYesil(HangiRenk) = 0
        Else
            ArkaYesil(HangiRenk) = Val(TextBox65.Text)
        End If
        If TextBox66.Text = "" Then
            ArkaMavi(HangiRenk) = 0
        Else
            ArkaMavi(HangiRenk) = Val(TextBox66.Text)
        End If
        Picture2.BackColor = ColorTranslator.FromOle(RGB(ArkaKirmizi(HangiRenk), ArkaYesil(HangiRenk), ArkaMavi(HangiRenk)))
        ' Clearing the flag here lets the handler run again on the next edit.
        _colorPickedFromImage = False
    End Sub


    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        HangiRenk = 2
        Command2.Visible = False
        Button16.Enabled = False
        Button17.Visible = False
        Label2.Visible = False
        Secildi = False
    End Sub

    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        HangiRenk = 3
        Command2.Visible = False
        Button16.Visible = False
        Button17.Enabled = False
        Label2.Visible = False
        Secildi = False
    End Sub

    Private Sub CheckBox16_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox16.CheckedChanged
        SQLKullan = CheckBox16.Checked
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Starting from 0, ticks one to twenty raise the count to 20. The 21st tick hides the
        ' label.
        If timersayac > 19 Then
            timersayac = 0
            Label80.Visible = False
            Timer1.Enabled = False
        Else
            timersayac += 1
        End If
    End Sub
End Class
