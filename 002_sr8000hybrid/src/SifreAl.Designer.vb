<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SifreAl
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
        Me.Command2 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Command1 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Command3 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Command2
        '
        Me.Command2.Location = New System.Drawing.Point(594, 56)
        Me.Command2.Name = "Command2"
        Me.Command2.Size = New System.Drawing.Size(170, 41)
        Me.Command2.TabIndex = 0
        Me.Command2.Text = "Eski Kullanıcı"
        Me.Command2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Courier New", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(162, Byte))
        Me.Label1.Location = New System.Drawing.Point(21, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Lisans No"
        '
        'Command1
        '
        Me.Command1.Location = New System.Drawing.Point(594, 9)
        Me.Command1.Name = "Command1"
        Me.Command1.Size = New System.Drawing.Size(170, 41)
        Me.Command1.TabIndex = 2
        Me.Command1.Text = "Tamam"
        Me.Command1.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Courier New", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(162, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(25, 78)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(543, 26)
        Me.TextBox1.TabIndex = 3
        '
        'Command3
        '
        Me.Command3.Location = New System.Drawing.Point(594, 104)
        Me.Command3.Name = "Command3"
        Me.Command3.Size = New System.Drawing.Size(170, 41)
        Me.Command3.TabIndex = 4
        Me.Command3.Text = "İptal"
        Me.Command3.UseVisualStyleBackColor = True
        '
        'SifreAl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(777, 162)
        Me.Controls.Add(Me.Command3)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Command2)
        Me.Name = "SifreAl"
        Me.Text = "Şifre Al"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Command2 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Command1 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Command3 As System.Windows.Forms.Button
End Class
