' Framework members that 027 TongHopThuChi / 028 TongHopThuChiKhac (and 020's book lock) call and no other file declares.
Namespace LrSystemCore

    Partial Public Module ModInputControls
        ''' <summary>
        ''' Shows frm modally beside ctrl (below it, or above it / to its right by direction), moved by dx/dy and kept
        ''' on the screen; gives the dialog's result.
        ''' </summary>
        Public Function DoShowDialogPopup(ByVal frm As Form, ByVal ctrl As Object, Optional ByVal direction As ShowPopupDirections = ShowPopupDirections.Down,
                                          Optional ByVal dx As Integer = 0, Optional ByVal dy As Integer = 0, Optional ByVal topMost As Boolean = False) As DialogResult
            Dim c As Control = TryCast(ctrl, Control)
            If c IsNot Nothing Then
                Dim r As Rectangle = c.RectangleToScreen(c.ClientRectangle)
                Dim sz As Size = frm.Size
                Dim p As New Point(r.Left, r.Bottom)
                Select Case direction
                    Case ShowPopupDirections.Up, ShowPopupDirections.Top, ShowPopupDirections.ToTop, ShowPopupDirections.TrenLen, ShowPopupDirections.TopLeft, ShowPopupDirections.LeftTop
                        p = New Point(r.Left, r.Top - sz.Height)
                    Case ShowPopupDirections.TopRight, ShowPopupDirections.Upper_Right
                        p = New Point(r.Right - sz.Width, r.Top - sz.Height)
                    Case ShowPopupDirections.BottomRight, ShowPopupDirections.BelowRight, ShowPopupDirections.AtBottomRight, ShowPopupDirections.RightBottom, ShowPopupDirections.canDuoiCanhPhai
                        p = New Point(r.Right - sz.Width, r.Bottom)
                End Select
                Dim wa As Rectangle = Screen.FromControl(c).WorkingArea
                p.Offset(dx, dy)
                p = New Point(Math.Max(wa.Left, Math.Min(p.X, wa.Right - sz.Width)), Math.Max(wa.Top, Math.Min(p.Y, wa.Bottom - sz.Height)))
                frm.StartPosition = FormStartPosition.Manual
                frm.Location = p
            End If
            frm.TopMost = topMost
            Return If(c Is Nothing, frm.ShowDialog(), frm.ShowDialog(c.FindForm()))
        End Function
    End Module

End Namespace
