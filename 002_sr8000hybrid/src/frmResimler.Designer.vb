<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResimler
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton55 = New System.Windows.Forms.RadioButton()
        Me.RadioButton36 = New System.Windows.Forms.RadioButton()
        Me.RadioButton37 = New System.Windows.Forms.RadioButton()
        Me.RadioButton38 = New System.Windows.Forms.RadioButton()
        Me.RadioButton39 = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label1.Location = New System.Drawing.Point(197, 242)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 18)
        Me.Label1.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Button1.Location = New System.Drawing.Point(50, 222)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(218, 58)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Klasör Seçimi"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.TextBox13)
        Me.GroupBox1.Controls.Add(Me.RadioButton55)
        Me.GroupBox1.Controls.Add(Me.RadioButton36)
        Me.GroupBox1.Controls.Add(Me.RadioButton37)
        Me.GroupBox1.Controls.Add(Me.RadioButton38)
        Me.GroupBox1.Controls.Add(Me.RadioButton39)
        Me.GroupBox1.Location = New System.Drawing.Point(50, 21)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(218, 195)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Yeni Resim Çözünürlük"
        '
        'RadioButton55
        '
        Me.RadioButton55.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton55.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton55.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.RadioButton55.ForeColor = System.Drawing.Color.Black
        Me.RadioButton55.Location = New System.Drawing.Point(6, 29)
        Me.RadioButton55.Name = "RadioButton55"
        Me.RadioButton55.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioButton55.Size = New System.Drawing.Size(62, 25)
        Me.RadioButton55.TabIndex = 41
        Me.RadioButton55.Text = "600"
        Me.RadioButton55.UseVisualStyleBackColor = False
        Me.RadioButton55.Visible = False
        '
        'RadioButton36
        '
        Me.RadioButton36.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton36.Checked = True
        Me.RadioButton36.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton36.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.RadioButton36.ForeColor = System.Drawing.Color.Black
        Me.RadioButton36.Location = New System.Drawing.Point(6, 149)
        Me.RadioButton36.Name = "RadioButton36"
        Me.RadioButton36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioButton36.Size = New System.Drawing.Size(62, 25)
        Me.RadioButton36.TabIndex = 40
        Me.RadioButton36.TabStop = True
        Me.RadioButton36.Text = "100"
        Me.RadioButton36.UseVisualStyleBackColor = False
        '
        'RadioButton37
        '
        Me.RadioButton37.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton37.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton37.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.RadioButton37.ForeColor = System.Drawing.Color.Black
        Me.RadioButton37.Location = New System.Drawing.Point(6, 119)
        Me.RadioButton37.Name = "RadioButton37"
        Me.RadioButton37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioButton37.Size = New System.Drawing.Size(62, 25)
        Me.RadioButton37.TabIndex = 39
        Me.RadioButton37.Text = "150"
        Me.RadioButton37.UseVisualStyleBackColor = False
        '
        'RadioButton38
        '
        Me.RadioButton38.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton38.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton38.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.RadioButton38.ForeColor = System.Drawing.Color.Black
        Me.RadioButton38.Location = New System.Drawing.Point(6, 89)
        Me.RadioButton38.Name = "RadioButton38"
        Me.RadioButton38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioButton38.Size = New System.Drawing.Size(62, 25)
        Me.RadioButton38.TabIndex = 37
        Me.RadioButton38.Text = "200"
        Me.RadioButton38.UseVisualStyleBackColor = False
        '
        'RadioButton39
        '
        Me.RadioButton39.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton39.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton39.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.RadioButton39.ForeColor = System.Drawing.Color.Black
        Me.RadioButton39.Location = New System.Drawing.Point(6, 59)
        Me.RadioButton39.Name = "RadioButton39"
        Me.RadioButton39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioButton39.Size = New System.Drawing.Size(62, 25)
        Me.RadioButton39.TabIndex = 38
        Me.RadioButton39.Text = "300"
        Me.RadioButton39.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label11.Location = New System.Drawing.Point(123, 66)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(75, 18)
        Me.Label11.TabIndex = 43
        Me.Label11.Text = "Sıkıştırma"
        '
        'TextBox13
        '
        Me.TextBox13.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.TextBox13.Location = New System.Drawing.Point(126, 88)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(62, 26)
        Me.TextBox13.TabIndex = 42
        Me.TextBox13.Text = "10"
        '
        'frmResimler
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 559)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmResimler"
        Me.Text = "frmResimler"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents RadioButton55 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton36 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton37 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton38 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton39 As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
End Class
