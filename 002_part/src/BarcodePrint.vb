''' <summary>
''' Draws a fixed sample sheet of barcodes and lets the user print it or preview it. PrintDocument
''' shows a print dialog and either prints a PrintDocument2 or, if the user cancels, calls
''' PrintPreview, which shows a new PrintDocument2 in a preview dialog. Either way the page is drawn
''' when PrintDocument2.OnPrintPage calls PrintRoutineProcess on the module-level BarcodePrint1
''' instance. That method paints QR codes of shrinking size in the upper area and two columns of
''' Code128 A/B/C barcodes below them onto the page Graphics.
''' </summary>
Public Class BarcodePrint

    Public Sub PrintPreview()
        Try
            ' Using disposes both the document and the dialog once the modal preview closes.
            Using PrintDoc As New PrintDocument2, PPD As New PrintPreviewDialog()
                PPD.Document = PrintDoc
                PPD.ShowDialog()
            End Using
        Catch ex As Exception
            ' Any exception raised while building or showing the preview ends up here as a message
            ' box instead of reaching the caller.
            MessageBox.Show("プリントプレビュー中にエラーが発生しました - " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Paints the whole sheet onto ev.Graphics in one pass by reusing one DotNetBarcode. Its
    ''' colour, type and font settings carry over to every later WriteBar call until they are
    ''' changed. No line assigns the function's result, so it returns False and OnPrintPage ends the
    ''' job after this single page.
    ''' </summary>
    Public Function PrintRoutineProcess(ByVal ev As System.Drawing.Printing.PrintPageEventArgs) As Boolean

        'インスタンスの生成
        Dim bar As New DotNetBarcode
        Dim bar1 As New DotNetBarcode(DotNetBarcode.Types.Code128C)

        'サンプルのバーコードを横に並べて書きます
        Dim NomalSize, QRLeft, QRTop As Single
        Dim BarcodaData As String
        Dim BarcodeWidth As Single
        ' Left edge and starting top of the first Code128 column; the second column uses x = 450
        ' and starts again at 620.
        Dim BarcodeLeft As Single = 80
        Dim BarcodeHeight As Single
        Dim BarcodeTop As Single = 620

        BarcodeWidth = 195
        BarcodeHeight = 55
        NomalSize = 150


        QRLeft = 39
        QRTop = 78
        BarcodaData = "DotNetBarcode"


        bar.BarColor = Color.Black
        bar.Type = DotNetBarcode.Types.QR
        bar.BarColor = Color.Black
        bar.BackGroundColor = Color.White
        ' These big-mark colours stay set on bar, so the smaller QR codes drawn next reuse them.
        bar.QRColorBigMark1 = Color.Red
        bar.QRColorBigMark2 = Color.Blue
        bar.QRColorBigMark3 = Color.Green


        bar.WriteBar(BarcodaData, QRLeft, QRTop, NomalSize, NomalSize, ev.Graphics)


        '通常サイズ
        bar.BarColor = Color.Green
        bar.BackGroundColor = Color.White
        ' Worked example: x = 39 + 180 = 219 and side 150 / 1.5 = 100.
        bar.WriteBar(BarcodaData, QRLeft + NomalSize * 1.2, QRTop, NomalSize / 1.5, NomalSize / 1.5, ev.Graphics)

        '通常サイズの２／３
        bar.BarColor = Color.Blue
        ' Each step divides the side by 1.5 and narrows the x step: here x = 219 + 120 = 339, side
        ' about 66.7.
        bar.WriteBar(BarcodaData, QRLeft + NomalSize * 1.2 + NomalSize * 0.8, QRTop, NomalSize / 1.5 / 1.5, NomalSize / 1.5 / 1.5, ev.Graphics)

        '通常サイズの２／３の２／３
        bar.BarColor = Color.Black
        ' x = 339 + 90 = 429, side about 44.4; the next draw goes at x = 489 with side about 29.6.
        bar.WriteBar(BarcodaData, QRLeft + NomalSize * 1.2 + NomalSize * 0.8 + NomalSize * 0.6, QRTop, NomalSize / 1.5 / 1.5 / 1.5, NomalSize / 1.5 / 1.5 / 1.5, ev.Graphics)

        '通常サイズの２／３の２／３の２／３は見えない（決して小さく書いてはいけない記号の一つ）
        bar.WriteBar(BarcodaData, QRLeft + NomalSize * 1.2 + NomalSize * 0.8 + NomalSize * 0.6 + NomalSize * 0.4, QRTop, NomalSize / 1.5 / 1.5 / 1.5 / 1.5, NomalSize / 1.5 / 1.5 / 1.5 / 1.5, ev.Graphics)


        BarcodaData = "DotNetBarcodeは非常に強力なバーコードライブラリーです。特にVersion2.2.0なってからQRCodeに対応したため、非常に幅広い用途に使用できるようになりました。さらに、DotNetBarcodeは完全無料で自由に利用できます。"


        bar.BarColor = Color.Black
        bar.Type = DotNetBarcode.Types.QR
        bar.BarColor = Color.Red
        bar.BackGroundColor = Color.Yellow
        ' The second QR row starts at y = 78 + 210 = 288 with side 300, so this code spans x 39 to
        ' 339, leaving 15 before the next code at 354.
        bar.WriteBar(BarcodaData, QRLeft, QRTop + NomalSize * 1.4, NomalSize * 2, NomalSize * 2, ev.Graphics)

        'ビックマークのカラー行カスタマイズする場合
        bar.BarColor = Color.DarkGray
        bar.BackGroundColor = Color.White
        bar.QRColorBigMark1 = Color.Red
        bar.QRColorBigMark2 = Color.Blue
        bar.QRColorBigMark3 = Color.Green
        ' The mark colours set here stay in effect for the two smaller QR codes that follow; only
        ' BarColor changes between them.
        bar.QRColorSmallMark = Color.Pink

        ' Worked example: x = 354 with size 200; then x = 564 with size 133.3, and x = 714 with
        ' size 88.9.
        bar.WriteBar(BarcodaData, QRLeft + NomalSize * 2.1, QRTop + NomalSize * 1.4, NomalSize * 2 / 1.5, NomalSize * 2 / 1.5, ev.Graphics)

        '通常サイズの２／３
        bar.BarColor = Color.Brown
        bar.WriteBar(BarcodaData, QRLeft + NomalSize * 2.1 + NomalSize * 1.4, QRTop + NomalSize * 1.4, NomalSize * 2 / 1.5 / 1.5, NomalSize * 2 / 1.5 / 1.5, ev.Graphics)

        '通常サイズの２／３の２／３
        bar.BarColor = Color.Black
        bar.WriteBar(BarcodaData, QRLeft + NomalSize * 2.1 + NomalSize * 1.4 + NomalSize * 1, QRTop + NomalSize * 1.4, NomalSize * 2 / 1.5 / 1.5 / 1.5, NomalSize * 2 / 1.5 / 1.5 / 1.5, ev.Graphics)


        '２Dバーコードが表示可能であり、大容量を保存しているので、チェックデジットなど意味がない。そのため、本機器では、QRコードを選択した時、チェックデジットを無効にしました。
        bar.PrintCheckDigitChar = True
        bar.FontBackGroundColor = Color.LightBlue
        ' Neither check-digit setting is reset later, so both apply to every Code128 barcode drawn
        ' after this.
        bar.AddChechDigit = True

        '読み込むデータ
        BarcodeTop = BarcodeTop
        BarcodaData = "3458725"


        bar.BackGroundColor = Color.GreenYellow
        bar.BarColor = Color.Blue
        bar.Type = DotNetBarcode.Types.Code128A
        ' Rows step down by 78 with height 55, leaving a gap of 23 between barcodes; this column's
        ' tops are 620, 698, 776, then 876, 954, 1032.
        bar.WriteBar(BarcodaData, BarcodeLeft, BarcodeTop, BarcodeWidth, BarcodeHeight, ev.Graphics)

        'あらかじめX軸を大きくしておくと、スキャンしやすいと思う。
        BarcodeTop = BarcodeTop + 78
        bar.Type = DotNetBarcode.Types.Code128B
        bar.WriteBar(BarcodaData, BarcodeLeft, BarcodeTop, BarcodeWidth, BarcodeHeight, ev.Graphics)

        'あらかじめX軸を大きくしておくと、スキャンしやすいと思う。
        BarcodeTop = BarcodeTop + 78
        bar.Type = DotNetBarcode.Types.Code128C
        bar.WriteBar(BarcodaData, BarcodeLeft, BarcodeTop, BarcodeWidth, BarcodeHeight, ev.Graphics)

        '城郭
        bar.BackGroundColor = Color.White
        bar.BarColor = Color.Red
        bar.FontColor = Color.Red
        bar.FontBackGroundColor = Color.Yellow
        ' A step of 100 instead of 78 separates the second group: 776 + 100 = 876.
        BarcodeTop = BarcodeTop + 100
        BarcodaData = "34587257"


        bar.Type = DotNetBarcode.Types.Code128A
        bar.WriteBar(BarcodaData, BarcodeLeft, BarcodeTop, BarcodeWidth, BarcodeHeight, ev.Graphics)

        'あらかじめX軸を大きくしておくと、スキャンしやすいと思う。
        BarcodeTop = BarcodeTop + 78
        bar.Type = DotNetBarcode.Types.Code128B
        bar.WriteBar(BarcodaData, BarcodeLeft, BarcodeTop, BarcodeWidth, BarcodeHeight, ev.Graphics)

        'あらかじめX軸を大きくしておくと、スキャンしやすいと思う。
        BarcodeTop = BarcodeTop + 78
        bar.Type = DotNetBarcode.Types.Code128C
        bar.WriteBar(BarcodaData, BarcodeLeft, BarcodeTop, BarcodeWidth, BarcodeHeight, ev.Graphics)

        '次はバーコードからはみ出す場合

        BarcodeLeft = 450
        BarcodeTop = 620
        BarcodeWidth = 195
        BarcodeHeight = 55

        'バーコードからはみ出すようChar文字の大きさを設定
        bar.FontSize = 17
        bar.FontColor = Color.Blue
        bar.BackGroundColor = Color.Pink
        bar.BarColor = Color.Blue

        BarcodeTop = BarcodeTop
        BarcodaData = "47826457315472154"

        bar.Type = DotNetBarcode.Types.Code128A
        bar.WriteBar(BarcodaData, BarcodeLeft, BarcodeTop, BarcodeWidth, BarcodeHeight, ev.Graphics)

        'あらかじめX軸を大きくしておくと、スキャンしやすいと思う。
        BarcodeTop = BarcodeTop + 78
        bar.Type = DotNetBarcode.Types.Code128B
        bar.WriteBar(BarcodaData, BarcodeLeft, BarcodeTop, BarcodeWidth, BarcodeHeight, ev.Graphics)

        'あらかじめX軸を大きくしておくと、スキャンしやすいと思う。
        BarcodeTop = BarcodeTop + 78
        bar.Type = DotNetBarcode.Types.Code128C
        bar.WriteBar(BarcodaData, BarcodeLeft, BarcodeTop, BarcodeWidth, BarcodeHeight, ev.Graphics)


        '最後は大きいサイズのバーコードの書き込み方法

        bar.FontName = "Arial"
        bar.FontSize = 10
        bar.FontBackGroundColor = Color.White
        bar.BackGroundColor = Color.White
        bar.BarColor = Color.Black

        BarcodeTop = BarcodeTop + 100
        BarcodaData = "345824157865241578945231"

        bar.BarColor = Color.Green
        bar.Type = DotNetBarcode.Types.Code128A
        bar.WriteBar(BarcodaData, BarcodeLeft, BarcodeTop, BarcodeWidth, BarcodeHeight, ev.Graphics)

        'あらかじめX軸を大きくしておくと、スキャンしやすいと思う。
        BarcodeTop = BarcodeTop + 78
        bar.Type = DotNetBarcode.Types.Code128B
        bar.WriteBar(BarcodaData, BarcodeLeft, BarcodeTop, BarcodeWidth, BarcodeHeight, ev.Graphics)

        'あらかじめX軸を大きくしておくと、スキャンしやすいと思う。
        BarcodeTop = BarcodeTop + 78
        bar.Type = DotNetBarcode.Types.Code128C
        bar.WriteBar(BarcodaData, BarcodeLeft, BarcodeTop, BarcodeWidth, BarcodeHeight, ev.Graphics)

    End Function


    Public Sub PrintDocument()
        Try

            Dim PrintDoc As New PrintDocument2
            Dim PD As New PrintDialog()
            PD.Document = PrintDoc
            PD.AllowPrintToFile = False
            PD.AllowSelection = False
            PD.AllowSomePages = True

            'で、okだったらそのまま印刷、キャンセルだったらプリプレを表示 次の印刷の予約
            If PD.ShowDialog() = Windows.Forms.DialogResult.OK Then
                PrintDoc.Print()
            Else
                ' Goes through the module-level BarcodePrint1 rather than Me; the preview builds
                ' its own PrintDocument2 instead of reusing PrintDoc.
                BarcodePrint1.PrintPreview()
            End If

        Catch ex As Exception
            MessageBox.Show("プリント中にエラーが発生しました - " & ex.Message)
        End Try
    End Sub

End Class
