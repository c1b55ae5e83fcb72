' Draws text rotated by any angle inside a cell, and draws a signature image scaled to a box, both
' onto a Graphics passed in by the caller. The text routine measures the string and sizes the box
' that holds it once rotated. It then moves the origin by the requested alignment and rotates the
' Graphics about a computed pivot to draw. The image routine draws a copy that can be turned a
' quarter turn and fitted to the box.
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Partial Public Class frmPhieuTheoDoiCNS
    Inherits Form

#Region "DrawHandler"

    Private Sub VeTheoGocQuay(oGraphics As Graphics, sNoiDung As String, oStringFormat As StringFormat, iGocQuay As Integer, _
                              iCanChinh As ContentAlignment, oFont As Font, iX As Double, iY As Double, iRong As Double, iDai As Double)
        Dim iDau As Integer
        Dim iMeasureLengthX, iMeasureLengthY, iGocQuayTmp As Single
        Dim iSizeN, iSizeT As Long

        Dim oSizeF As SizeF = oGraphics.MeasureString(sNoiDung, oFont)
        ' Adds 5 units of padding to the measured width, so the drawing rectangle is a little
        ' wider than the text.
        Dim iWidth As Double = oSizeF.Width + 5
        Dim iHeight As Double = oSizeF.Height

        iDau = Math.Sign(iGocQuay)
        ' Maps the angle into [-180, 180); for example, 270 gives (450 Mod 360) - 180 = -90, and a
        ' zero angle stays 0 because its sign is 0.
        iGocQuayTmp = CInt(((iGocQuay + iDau * 180) Mod 360) - (iDau * 180))
        iMeasureLengthX = CSng(Math.Cos(iGocQuayTmp / 180.0F * Math.PI))
        iMeasureLengthY = CSng(Math.Sin(iGocQuayTmp / 180.0F * Math.PI))

        ' Width and height of the upright box around the rotated text; at 90 degrees the cosine is
        ' 0, so these become roughly the text height and width.
        iSizeN = CLng(Math.Abs(iHeight * iMeasureLengthY) + Math.Abs(iWidth * iMeasureLengthX))
        iSizeT = CLng(Math.Abs(iWidth * iMeasureLengthY) + Math.Abs(iHeight * iMeasureLengthX))
        Dim oSize As Size = New Size(CInt(iSizeN), CInt(iSizeT))

        'tính toán toạ độ
        iX += (iDai - iWidth) / 2
        Select Case iCanChinh
            Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                iY += iRong - iHeight
                oStringFormat.Alignment = StringAlignment.Near
                oStringFormat.LineAlignment = StringAlignment.Center

                ' For multiples of 90, including 0, the Left and Right variants shift by half of
                ' the cell length left over beyond the text height, which pushes the text to that
                ' edge.
                If (Math.Abs(iGocQuay) Mod 90 = 0) AndAlso iCanChinh = ContentAlignment.BottomLeft Then iX -= (iDai - iHeight) / 2
                If (Math.Abs(iGocQuay) Mod 90 = 0) AndAlso iCanChinh = ContentAlignment.BottomRight Then iX += (iDai - iHeight) / 2
            Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight
                iY = iY + iRong / 2 + iWidth / 2 - iHeight
                oStringFormat.Alignment = StringAlignment.Center
                oStringFormat.LineAlignment = StringAlignment.Center

                If (Math.Abs(iGocQuay) Mod 90 = 0) AndAlso iCanChinh = ContentAlignment.MiddleLeft Then iX -= (iDai - iHeight) / 2
                If (Math.Abs(iGocQuay) Mod 90 = 0) AndAlso iCanChinh = ContentAlignment.MiddleRight Then iX += (iDai - iHeight) / 2
            Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                iY += iWidth - iHeight
                oStringFormat.Alignment = StringAlignment.Far
                oStringFormat.LineAlignment = StringAlignment.Center

                If (Math.Abs(iGocQuay) Mod 90 = 0) AndAlso iCanChinh = ContentAlignment.TopLeft Then iX -= (iDai - iHeight) / 2
                If (Math.Abs(iGocQuay) Mod 90 = 0) AndAlso iCanChinh = ContentAlignment.TopRight Then iX += (iDai - iHeight) / 2
        End Select

        ' tính toán toạ độ đo và vị trí để xoay
        If (iGocQuayTmp >= 0) Then
            ' Swaps Near and Far on both axes, keeping Center, when the angle is zero or positive.
            ' This changes the caller's StringFormat object.
            oStringFormat.Alignment = If(oStringFormat.Alignment = StringAlignment.Far, StringAlignment.Near, If(oStringFormat.Alignment = StringAlignment.Near, StringAlignment.Far, StringAlignment.Center))
            oStringFormat.LineAlignment = If(oStringFormat.LineAlignment = StringAlignment.Far, StringAlignment.Near, If(oStringFormat.LineAlignment = StringAlignment.Near, StringAlignment.Far, StringAlignment.Center))
        End If

        ' xoay và vẽ nội dung
        Dim oMatrix As Matrix = New Matrix()
        ' The transform replaces any transform already on the Graphics, and ResetTransform
        ' afterwards sets the identity rather than restoring it.
        oMatrix.RotateAt(iGocQuay, New PointF(CSng(iX + CSng((iWidth - oSize.Width) / 2) + oSize.Width / 2), CSng(iY - CSng(oSize.Height - iHeight) + oSize.Height / 2)))
        oGraphics.Transform = oMatrix
        oGraphics.DrawString(sNoiDung, oFont, Brushes.Black, New RectangleF(CSng(iX), CSng(iY - CSng((oSize.Height - iHeight) / 2)), CSng(iWidth), CSng(iHeight)), oStringFormat)
        oMatrix.Dispose()
        oGraphics.ResetTransform()
    End Sub

    Private Sub HienAnhChuKy(oGraphics As Graphics, oAnh As Image, iX As Single, iY As Single, iRong As Double, iDai As Double, Optional bXoay As Boolean = True)
        Try
            ' Rotates a copy, so the caller's image is not changed; Using disposes the copy.
            Using oBmAnh As Bitmap = New Bitmap(oAnh)
            If bXoay Then
                oBmAnh.RotateFlip(RotateFlipType.Rotate270FlipNone)
            End If
            ' Fits the image to iRong, then clamps to iDai. For a 200x100 image with iRong 50, the
            ' width becomes 100; if iDai is 80, the width is clamped to 80 and the height becomes
            ' 40.
            Dim iRongAfter As Double = oBmAnh.Width / oBmAnh.Height * iRong
            Dim iDaiAfter As Double = iRong
            If iRongAfter > iDai Then
                iRongAfter = iDai
                iDaiAfter = oBmAnh.Height / oBmAnh.Width * iRongAfter
            End If
            ' Without rotation the image is stretched to the whole box and its aspect ratio is
            ' ignored.
            If Not bXoay Then
                iRongAfter = iRong
                iDaiAfter = iDai
            End If

            ' Sizes are rounded to whole units by CInt; if any step throws, nothing is drawn.
            oGraphics.DrawImage(oBmAnh, iX, iY, CSng(CInt(iRongAfter)), CSng(CInt(iDaiAfter)))
            End Using
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
