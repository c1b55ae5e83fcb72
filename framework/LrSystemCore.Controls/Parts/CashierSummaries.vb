' Framework members that 027 TongHopThuChi / 028 TongHopThuChiKhac / 021 ThuChiKhac (and 020's book lock) call and no other file declares.
Namespace LrSystemCore

    Partial Public Module ModInputControls
        ''' <summary>
        ''' Shows frm modally beside ctrl (below it, or above it / to its right by direction), moved by dx/dy and kept
        ''' on the screen; gives the dialog's result.
        ''' </summary>
        Public Function DoShowDialogPopup(ByVal frm As Form, ByVal ctrl As Object, Optional ByVal direction As ShowPopupDirections = ShowPopupDirections.Down,
                                          Optional ByVal dx As Integer = 0, Optional ByVal dy As Integer = 0, Optional ByVal topMost As Boolean = False) As DialogResult
            Dim c As Control = DatCanhPopup(frm, ctrl, direction, dx, dy, topMost)
            Return If(c Is Nothing, frm.ShowDialog(), frm.ShowDialog(c.FindForm()))
        End Function

        ''' <summary>Shows frm (not modal, owned by ctrl's form) beside ctrl, placed as DoShowDialogPopup does.</summary>
        Public Sub DoShowPopup(ByVal frm As Form, ByVal ctrl As Object, Optional ByVal direction As ShowPopupDirections = ShowPopupDirections.Down,
                               Optional ByVal dx As Integer = 0, Optional ByVal dy As Integer = 0, Optional ByVal topMost As Boolean = False)
            Dim c As Control = DatCanhPopup(frm, ctrl, direction, dx, dy, topMost)
            If c Is Nothing OrElse c.FindForm() Is Nothing Then frm.Show() Else frm.Show(c.FindForm())
        End Sub

        Private Function DatCanhPopup(ByVal frm As Form, ByVal ctrl As Object, ByVal direction As ShowPopupDirections, ByVal dx As Integer, ByVal dy As Integer, ByVal topMost As Boolean) As Control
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
            Return c
        End Function
    End Module

End Namespace

Namespace CommonComponents

    ''' <summary>Small modal input dialogs (a text, or a choice from a list plus a note).</summary>
    Public NotInheritable Class InputHelper
        Private Sub New()
        End Sub

        ''' <summary>Asks for one text; gives it after OK, "" otherwise (result gets the dialog's answer).</summary>
        Public Shared Function InputTextBox(ByVal defaultText As String, ByVal prompt As String, Optional ByVal title As String = "",
                                            Optional ByVal owner As IWin32Window = Nothing, Optional ByRef result As DialogResult = DialogResult.None) As String
            Using frm As New frmInputBase With {.Prompt = prompt, .Title = title, .ClientSize = New Size(360, 90)}
                Dim txt As New TextBox With {.Dock = DockStyle.Top, .Text = defaultText}
                frm.Controls.Add(txt) : txt.BringToFront()
                frm.ActiveControl = txt
                result = frm.ShowDialog(owner)
                Return If(result = DialogResult.OK, txt.Text, "")
            End Using
        End Function

        ''' <summary>
        ''' Asks for a choice from dt (valueMember / displayMember, defaultValue chosen first) and a note (noteLabel,
        ''' noteDefault); after OK, value gets the chosen value (0 when none) and text the note, and the answer is True.
        ''' </summary>
        Public Shared Function InputComboBoxText(ByVal dt As DataTable, ByVal valueMember As String, ByVal displayMember As String,
                                                 ByVal style As LrSystemCore.ExTextComboBox.DropDownStyles, ByVal defaultValue As Object,
                                                 ByVal prompt As String, ByVal title As String, ByVal noteDefault As String, ByVal noteLabel As String,
                                                 ByVal owner As IWin32Window, ByRef value As Object, ByRef text As String) As Boolean
            Using frm As New frmInputExTextComboBox(prompt, title)
                With frm.ExTextComboBox
                    .ValueMember = valueMember : .DisplayMember = displayMember : .DropDownStyle = style
                    .DataSource = dt
                    If defaultValue IsNot Nothing Then .SelectedValue = defaultValue
                End With
                Dim lbl As New Label With {.Dock = DockStyle.Top, .Text = noteLabel, .Height = 20}
                Dim txt As New TextBox With {.Dock = DockStyle.Top, .Text = If(noteDefault, "")}
                frm.Controls.Add(lbl) : lbl.BringToFront()
                frm.Controls.Add(txt) : txt.BringToFront()
                frm.ClientSize = New Size(360, 140)
                If frm.ShowDialog(owner) <> DialogResult.OK Then Return False
                value = If(frm.ExTextComboBox.SelectedValue, 0)
                text = txt.Text
                Return True
            End Using
        End Function
    End Class

End Namespace
