' A settings form whose Command4 handler copies the chosen table and field names into the shared
' DogrulamaTablosu and DogrulamaAlani, depending on SQLKullan and OracleKullan, warns when no
' field was picked, then hides rather than closes.
Partial Friend Class Ayarlar
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox66 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox65 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox64 As System.Windows.Forms.TextBox
    Public WithEvents Button17 As System.Windows.Forms.Button
    Public WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton61 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton62 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox16 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox17 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox27 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox67 As System.Windows.Forms.TextBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents TextBox68 As System.Windows.Forms.TextBox
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Public WithEvents CheckBox18 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox31 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox32 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton64 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton63 As System.Windows.Forms.RadioButton
    Public WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents TextBox69 As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents TextBox70 As System.Windows.Forms.TextBox
    Public WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents CheckBox20 As System.Windows.Forms.CheckBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Public WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox21 As System.Windows.Forms.CheckBox

    Private Sub Command4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command4.Click
        ' Both values are cleared first, so with neither flag set or no table chosen they end up
        ' empty instead of keeping an earlier pick.
        DogrulamaTablosu = ""
        DogrulamaAlani = ""

        If SQLKullan Then
            ' Only the table combo is tested for blank text, so an empty field name is still
            ' copied.
            If Trim(ComboBox7.Text) <> "" Then
                DogrulamaTablosu = ComboBox7.Text
                DogrulamaAlani = ComboBox8.Text
            End If
        End If

        ' Runs after the SQL block, so when both flags are true and ComboBox10 is non-blank, the
        ' Oracle choice wins.
        If OracleKullan Then
            If Trim(ComboBox10.Text) <> "" Then
                DogrulamaTablosu = ComboBox10.Text
                DogrulamaAlani = ComboBox9.Text
            End If
        End If


        ' And/Or do not short-circuit, so FMTdeDogrulamaVar(1) is always evaluated.
        If DogrulamaAlani = "" And (SQLKullan Or OracleKullan) And FMTdeDogrulamaVar(1) Then
            MessageBox.Show("Doğrulama Tablosu / Alanı seçilmedi")
        End If

        ' Hides even after the warning, leaving the empty values in place.
        Hide()
    End Sub

End Class
