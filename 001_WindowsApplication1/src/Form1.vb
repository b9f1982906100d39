''' <summary>
''' Renders the text box contents as a QR barcode filling Panel1. The barcode settings are set once
''' at load, and any text or size change forces a repaint that redraws the barcode.
''' </summary>
Public Class Form1
    Private bc1 As New DotNetBarcode

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bc1.Type = DotNetBarcode.Types.QR
        bc1.PrintCheckDigitChar = True
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        bc1.WriteBar(TextBox1.Text, 0, 0, Panel1.Size.Width, Panel1.Size.Height, e.Graphics)
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' Refresh triggers Panel1_Paint at once, so the barcode always matches the current text.
        Panel1.Refresh()
    End Sub

    Private Sub Form1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Panel1.Refresh()
    End Sub
End Class
