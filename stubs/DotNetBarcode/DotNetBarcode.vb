''' <summary>
''' Stand-in for the barcode library that Form1 and BarcodePrint draw with, which can't be had here:
''' only the members they call. ZXing.Net encodes the QR codes; Code 128 is encoded here.
''' </summary>
Public Class DotNetBarcode

    Public Enum Types
        Code128A = 1
        Code128B
        Code128C
        QR
    End Enum

    ' Bar and space widths of the Code 128 values 0 to 105, then the stop pattern.
    Private Shared ReadOnly Patterns() As String = ("212222 222122 222221 121223 121322 131222 122213 122312 132212 221213 " &
        "221312 231212 112232 122132 122231 113222 123122 123221 223211 221132 221231 213212 223112 312131 311222 " &
        "321122 321221 312212 322112 322211 212123 212321 232121 111323 131123 131321 112313 132113 132311 211313 " &
        "231113 231311 112133 112331 132131 113123 113321 133121 313121 211331 231131 213113 213311 213131 311123 " &
        "311321 331121 312113 312311 332111 314111 221411 431111 111224 111422 121124 121421 141122 141221 112214 " &
        "112412 122114 122411 142112 142211 241211 221114 413111 241112 134111 111242 121142 121241 114212 124112 " &
        "124211 411212 421112 421211 212141 214121 412121 111143 111341 131141 114113 114311 411113 411311 113141 " &
        "114131 311141 411131 211412 211214 211232 2331112").Split(" "c)

    Public Type As Types = Types.Code128B
    Public BarColor As Color = Color.Black
    Public BackGroundColor As Color = Color.White
    ' Each mark colour is drawn in BarColor while it is empty.
    Public QRColorBigMark1, QRColorBigMark2, QRColorBigMark3, QRColorSmallMark As Color
    Public FontName As String = "Arial"
    Public FontSize As Single = 10
    Public FontColor As Color = Color.Black
    Public FontBackGroundColor As Color = Color.White
    Public AddChechDigit, PrintCheckDigitChar As Boolean

    Public Sub New()
    End Sub

    Public Sub New(ByVal barType As Types)
        Type = barType
    End Sub

    ''' <summary>
    ''' Fills the rectangle with BackGroundColor and draws data in it as a code of the current Type,
    ''' in the Graphics' own units.
    ''' </summary>
    Public Sub WriteBar(ByVal data As String, ByVal left As Single, ByVal top As Single, ByVal width As Single, ByVal height As Single, ByVal g As Graphics)
        Using back As New SolidBrush(BackGroundColor)
            g.FillRectangle(back, left, top, width, height)
        End Using
        If String.IsNullOrEmpty(data) Then Return
        If Type = Types.QR Then
            WriteQR(data, left, top, Math.Min(width, height), g)
        Else
            WriteCode128(data, left, top, width, height, g)
        End If
    End Sub

    Private Sub WriteQR(ByVal data As String, ByVal left As Single, ByVal top As Single, ByVal side As Single, ByVal g As Graphics)
        Dim hints As New Dictionary(Of EncodeHintType, Object)
        hints(EncodeHintType.CHARACTER_SET) = "UTF-8"
        Dim code = Encoder.encode(data, ErrorCorrectionLevel.M, hints)
        Dim n = code.Matrix.Width
        Dim centers = code.Version.AlignmentPatternCenters
        ' Four modules of quiet zone on each side.
        Dim m = side / (n + 8)
        For y = 0 To n - 1
            For x = 0 To n - 1
                If code.Matrix(x, y) = 1 Then
                    Using dark As New SolidBrush(ModuleColor(x, y, n, centers))
                        g.FillRectangle(dark, left + (x + 4) * m, top + (y + 4) * m, m, m)
                    End Using
                End If
            Next
        Next
    End Sub

    Private Function ModuleColor(ByVal x As Integer, ByVal y As Integer, ByVal n As Integer, ByVal centers() As Integer) As Color
        Dim mark = Color.Empty
        If x < 7 AndAlso y < 7 Then
            mark = QRColorBigMark1
        ElseIf x >= n - 7 AndAlso y < 7 Then
            mark = QRColorBigMark2
        ElseIf x < 7 AndAlso y >= n - 7 Then
            mark = QRColorBigMark3
        Else
            For Each cy In centers
                For Each cx In centers
                    ' Centres that fall on a finder mark hold no alignment mark.
                    Dim onFinder = Math.Min(cx, cy) = 6 AndAlso (Math.Max(cx, cy) = 6 OrElse Math.Max(cx, cy) = n - 7)
                    If Not onFinder AndAlso Math.Abs(x - cx) <= 2 AndAlso Math.Abs(y - cy) <= 2 Then mark = QRColorSmallMark
                Next
            Next
        End If
        Return If(mark.IsEmpty, BarColor, mark)
    End Function

    Private Sub WriteCode128(ByVal data As String, ByVal left As Single, ByVal top As Single, ByVal width As Single, ByVal height As Single, ByVal g As Graphics)
        ' Start A, B and C are the values 103, 104 and 105.
        Dim values As New List(Of Integer) From {102 + Type}
        If Type = Types.Code128C Then
            For i = 0 To data.Length - 2 Step 2
                values.Add(CInt(data.Substring(i, 2)))
            Next
            If data.Length Mod 2 = 1 Then
                ' Code B for the last digit.
                values.Add(100)
                values.Add(AscW(data(data.Length - 1)) - 32)
            End If
        Else
            For Each c In data
                values.Add(If(Type = Types.Code128A AndAlso AscW(c) < 32, AscW(c) + 64, AscW(c) - 32))
            Next
        End If
        Dim check = values(0)
        For i = 1 To values.Count - 1
            check += i * values(i)
        Next
        check = check Mod 103
        If AddChechDigit Then values.Add(check)
        values.Add(106)

        Dim text = data
        If AddChechDigit AndAlso PrintCheckDigitChar Then text &= " " & check
        ' The text is drawn as a path at the font's em size in page units: Mono's DrawString misplaces text
        ' on a printed page.
        Using font As New Font(FontName, FontSize), path As New GraphicsPath, bars As New SolidBrush(BarColor), band As New SolidBrush(FontBackGroundColor), ink As New SolidBrush(FontColor)
            Dim lineHeight = font.GetHeight(g)
            path.AddString(text, font.FontFamily, font.Style, lineHeight * font.FontFamily.GetEmHeight(font.Style) / font.FontFamily.GetLineSpacing(font.Style), PointF.Empty, StringFormat.GenericDefault)
            Dim textWidth = path.GetBounds().Right
            Dim barHeight = height - lineHeight
            ' Ten modules of quiet zone at each end; the stop pattern is two modules longer.
            Dim m = width / (values.Count * 11 + 2 + 20)
            Dim x = left + 10 * m
            For Each v In values
                For i = 0 To Patterns(v).Length - 1
                    Dim w = Val(Patterns(v)(i)) * m
                    If i Mod 2 = 0 Then g.FillRectangle(bars, x, top, w, barHeight)
                    x += w
                Next
            Next
            Dim textLeft = left + (width - textWidth) / 2
            g.FillRectangle(band, textLeft, top + barHeight, textWidth, lineHeight)
            path.Transform(New Matrix(1, 0, 0, 1, textLeft, top + barHeight))
            g.FillPath(ink, path)
        End Using
    End Sub

End Class
