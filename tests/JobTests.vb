' Mono's list of printers is shared state: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class JobTests

    ' Page units (1/100 inch) to bitmap pixels, enough for the narrowest Code 128 bars.
    Private Const Scale As Integer = 4

    Private Const JapaneseText As String = "DotNetBarcodeは非常に強力なバーコードライブラリーです。特にVersion2.2.0なってからQRCodeに対応したため、非常に幅広い用途に使用できるようになりました。さらに、DotNetBarcodeは完全無料で自由に利用できます。"

    ''' <summary>Hands each page a Graphics on a bitmap, so that the page runs as in print and preview.</summary>
    Private Class BitmapPrintController
        Inherits PrintController
        Public ReadOnly Pages As New List(Of Bitmap)

        Public Overrides Function OnStartPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs) As Graphics
            Dim page As New Bitmap(e.PageBounds.Width * Scale, e.PageBounds.Height * Scale)
            Pages.Add(page)
            Dim g = Graphics.FromImage(page)
            g.Clear(Color.White)
            g.ScaleTransform(Scale, Scale)
            Return g
        End Function
    End Class

    Private Shared Function PrintSheet() As List(Of Bitmap)
        Dim controller As New BitmapPrintController
        Dim document As New PrintDocument2 With {.PrintController = controller}
        document.Print()
        Return controller.Pages
    End Function

    ''' <summary>The given square or rectangle of page units, with a margin around it.</summary>
    Private Shared Function Crop(ByVal image As Bitmap, ByVal left As Single, ByVal top As Single, ByVal width As Single, Optional ByVal height As Single = 0) As Bitmap
        If height = 0 Then height = width
        Dim area = Rectangle.Intersect(New Rectangle(CInt((left - 10) * Scale), CInt((top - 10) * Scale), CInt((width + 20) * Scale), CInt((height + 20) * Scale)), New Rectangle(Point.Empty, image.Size))
        Return image.Clone(area, image.PixelFormat)
    End Function

    Private Shared Function Read(ByVal image As Bitmap, Optional ByVal format As BarcodeFormat = BarcodeFormat.QR_CODE) As Result
        Dim reader As New BarcodeReader
        reader.Options.TryHarder = True
        reader.Options.PossibleFormats = {format}
        Return reader.Decode(image)
    End Function

    <Fact>
    Public Sub Form1DrawsTheTypedTextAsQRCode()
        Using form As New WindowsApplication1.Form1
            form.Show()
            Dim text = form.Controls("TextBox1")
            Dim panel = form.Controls("Panel1")
            Dim image As New Bitmap(panel.Width, panel.Height)
            text.Text = "first line" & vbCrLf & "second line"
            panel.DrawToBitmap(image, New Rectangle(Point.Empty, image.Size))
            Assert.Equal(text.Text, Read(image)?.Text)

            text.Text = ""
            panel.DrawToBitmap(image, New Rectangle(Point.Empty, image.Size))
            Assert.Null(Read(image))
        End Using
    End Sub

    <Fact>
    Public Sub PrintedSheetIsOnePageWhoseCodesReadBack()
        Dim sheet = Assert.Single(PrintSheet())
        Assert.Equal("DotNetBarcode", Read(Crop(sheet, 39, 78, 150))?.Text)
        Assert.Equal(JapaneseText, Read(Crop(sheet, 39, 288, 300))?.Text)
        ' Each column holds two groups of three rows: Code 128 A, B and C.
        Dim data = {"3458725", "34587257", "47826457315472154", "345824157865241578945231"}
        For group = 0 To 3
            For row = 0 To 2
                Assert.Equal(data(group), Read(Crop(sheet, If(group < 2, 80, 450), 620 + (group Mod 2) * 256 + row * 78, 195, 55), BarcodeFormat.CODE_128)?.Text)
            Next
        Next
    End Sub

    <Fact>
    Public Sub FinderMarkColoursStaySetForTheLaterQRCodes()
        Dim sheet = PrintSheet()(0)
        ' The second code of the first row and the first code of the second row come after the marks are set.
        For Each image In {Crop(sheet, 219, 78, 100), Crop(sheet, 39, 288, 300)}
            ' ResultPoints: the centres of the bottom left, top left and top right finder marks.
            Dim centres = Read(image).ResultPoints
            Dim marks = {Color.Green, Color.Red, Color.Blue}
            For i = 0 To 2
                Assert.Equal(marks(i).ToArgb(), image.GetPixel(CInt(centres(i).X), CInt(centres(i).Y)).ToArgb())
            Next
        Next
    End Sub

End Class
