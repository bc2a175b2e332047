''' <summary>
''' The faulty-barcode window; DilDegis sets its captions.
''' </summary>
Public Class frmArizali
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As New Label With {.Location = New Point(12, 12), .AutoSize = True, .Text = "Barkod"}
    Friend WithEvents Button3 As New Button With {.Location = New Point(12, 40), .Text = "Sonraki"}
    Friend WithEvents Button5 As New Button With {.Location = New Point(100, 40), .Text = "Kapat"}

    Public Sub New()
        Text = "Arızalı Barkod İşlemleri"
        ' The field initializers have already created these three controls before this constructor
        ' body runs, so each control exists by the time it is added here.
        Controls.AddRange(New Control() {Label1, Button3, Button5})
    End Sub
End Class
