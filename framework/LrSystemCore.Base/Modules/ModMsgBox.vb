Namespace LrSystemCore
    ''' <summary>
    ''' Message boxes with button texts and an auto-close timer. Set KhongHienHopThoai (tests, batch runs) and
    ''' nothing is shown: the text goes to ThongBaoCuoi and the default button's answer is returned.
    ''' </summary>
    Partial Public Module ModMsgBox
        Public Const _THONGBAO_ As String = "Thông báo"

        ''' <summary>When True no dialog is shown (no modal window can block a test run); the test run's
        ''' settings set LRSYSTEM_KHONG_HIEN_HOP_THOAI=1.</summary>
        Public Property KhongHienHopThoai As Boolean = Environment.GetEnvironmentVariable("LRSYSTEM_KHONG_HIEN_HOP_THOAI") = "1"
        ''' <summary>The last text given to MsgBox/ThongBao.</summary>
        Public Property ThongBaoCuoi As String

        Public Function MsgBox(ByVal text As Object, ByVal title As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon,
                               Optional ByVal defaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1,
                               Optional ByVal buttonTexts As String() = Nothing, Optional ByVal autoCloseSeconds As Integer = 0) As DialogResult
            ' A Nothing text becomes an empty string, so the dialog and ThongBaoCuoi never receive
            ' Nothing.
            Dim s = If(text, "").ToString()
            ThongBaoCuoi = s
            Dim results = KetQua(buttons)
            ' MessageBoxDefaultButton values are 0, 256 and 512, so dividing by 256 gives the
            ' button's position. The position is clamped to the last button: for YesNo with
            ' Button3, 512 \ 256 = 2 and Math.Min(1, 2) = 1, which picks No.
            Dim idx = Math.Min(results.Length - 1, CInt(defaultButton) \ 256)
            ' A suppressed dialog still records the text and returns the same answer that pressing
            ' Enter on the shown dialog would give.
            If KhongHienHopThoai Then Return results(idx)
            ' The standard MessageBox is used only when it can do the job: no custom captions and
            ' no timer.
            If (buttonTexts Is Nothing OrElse buttonTexts.Length = 0) AndAlso autoCloseSeconds <= 0 Then
                Return MessageBox.Show(s, title, buttons, icon, defaultButton)
            End If
            Using f As New Form With {.Text = title, .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterScreen,
                                      .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
                ' A MaximumSize height of 0 leaves the height unlimited, so long text wraps at 600
                ' pixels and grows downward.
                Dim lbl As New Label With {.Text = s, .AutoSize = True, .MaximumSize = New Size(600, 0), .Padding = New Padding(12)}
                Dim pnl As New FlowLayoutPanel With {.FlowDirection = FlowDirection.RightToLeft, .AutoSize = True, .Dock = DockStyle.Bottom, .Padding = New Padding(6)}
                Dim btns As New List(Of Button)
                ' Buttons are added last-to-first into a right-to-left panel, so they appear left
                ' to right in the order KetQua gives. Insert(0) keeps btns indexed the same as
                ' results, which idx and the Cancel lookup rely on.
                For i = results.Length - 1 To 0 Step -1
                    Dim b As New Button With {.DialogResult = results(i), .AutoSize = True,
                        .Text = If(buttonTexts IsNot Nothing AndAlso i < buttonTexts.Length AndAlso Not String.IsNullOrEmpty(buttonTexts(i)), buttonTexts(i), results(i).ToString())}
                    pnl.Controls.Add(b) : btns.Insert(0, b)
                Next
                f.Controls.Add(lbl) : f.Controls.Add(pnl)
                ' Enter presses the default button, matching the answer that is returned when the
                ' dialog is suppressed.
                f.AcceptButton = btns(idx)
                ' Escape maps to Cancel only when the button set has a Cancel button; otherwise
                ' Escape does nothing.
                If results.Contains(DialogResult.Cancel) Then f.CancelButton = btns(Array.IndexOf(results, DialogResult.Cancel))
                ' Focus is set after the form is shown, since a control cannot take focus before
                ' its form is visible.
                AddHandler f.Shown, Sub() btns(idx).Focus()
                Dim t As Timer = Nothing
                If autoCloseSeconds > 0 Then
                    ' The interval is in milliseconds, so an autoCloseSeconds of 5 closes the
                    ' dialog after 5000 ms.
                    t = New Timer With {.Interval = autoCloseSeconds * 1000}
                    ' The timer is stopped first so it fires only once. Setting DialogResult on
                    ' the modal form then closes it with the default button's answer.
                    AddHandler t.Tick, Sub()
                                           t.Stop()
                                           f.DialogResult = results(idx)
                                       End Sub
                    t.Start()
                End If
                Dim r = f.ShowDialog()
                ' The timer is disposed only after ShowDialog returns, so it cannot tick on a
                ' closed form.
                If t IsNot Nothing Then t.Dispose()
                Return r
            End Using
        End Function

        ''' <summary>The Visual Basic MsgBox form: style holds buttons, icon and default button.</summary>
        Public Function MsgBox(ByVal text As Object, Optional ByVal style As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal title As Object = Nothing,
                               Optional ByVal buttonTexts As String() = Nothing, Optional ByVal autoCloseSeconds As Integer = 0) As MsgBoxResult
            ' The first matching flag pattern wins, checked in the order Critical, Exclamation,
            ' Question, Information. A style with none of them shows no icon.
            Dim icon = If((style And MsgBoxStyle.Critical) = MsgBoxStyle.Critical, MessageBoxIcon.Error, If((style And MsgBoxStyle.Exclamation) = MsgBoxStyle.Exclamation, MessageBoxIcon.Exclamation,
                       If((style And MsgBoxStyle.Question) = MsgBoxStyle.Question, MessageBoxIcon.Question, If((style And MsgBoxStyle.Information) = MsgBoxStyle.Information, MessageBoxIcon.Information, MessageBoxIcon.None))))
            ' The low three bits of MsgBoxStyle hold the button set, and bits 0x300 hold the
            ' default button. Their values equal MessageBoxButtons and MessageBoxDefaultButton,
            ' and DialogResult values equal MsgBoxResult values. So OkCancel + Question = 33, and
            ' 33 And 7 = 1, which is OKCancel.
            Return CType(MsgBox(text, If(title, _THONGBAO_).ToString(), CType(style And 7, MessageBoxButtons), icon, CType(style And &H300, MessageBoxDefaultButton), buttonTexts, autoCloseSeconds), MsgBoxResult)
        End Function

        ''' <summary>Style given as a number (e.g. MsgBoxStyle.OkCancel + MsgBoxStyle.Question).</summary>
        Public Function MsgBox(ByVal text As Object, ByVal style As Integer, Optional ByVal title As Object = Nothing,
                               Optional ByVal buttonTexts As String() = Nothing, Optional ByVal autoCloseSeconds As Integer = 0) As MsgBoxResult
            Return MsgBox(text, CType(style, MsgBoxStyle), title, buttonTexts, autoCloseSeconds)
        End Function

        ''' <summary>
        ''' The results are listed in button order, so the default-button index picks the matching
        ''' answer.
        ''' </summary>
        Private Function KetQua(ByVal buttons As MessageBoxButtons) As DialogResult()
            Select Case buttons
                Case MessageBoxButtons.OKCancel : Return {DialogResult.OK, DialogResult.Cancel}
                Case MessageBoxButtons.AbortRetryIgnore : Return {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
                Case MessageBoxButtons.YesNoCancel : Return {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
                Case MessageBoxButtons.YesNo : Return {DialogResult.Yes, DialogResult.No}
                Case MessageBoxButtons.RetryCancel : Return {DialogResult.Retry, DialogResult.Cancel}
                ' OK and any value not listed above give a single OK button.
                Case Else : Return {DialogResult.OK}
            End Select
        End Function
    End Module

    ''' <summary>
    ''' Messages by number. The texts' catalog is missing: the number is shown with what the caller passes.
    ''' Shown through ModMsgBox, so ModMsgBox.KhongHienHopThoai keeps them from blocking.
    ''' </summary>
    Partial Public NotInheritable Class ThongBao
        ''' <summary>
        ''' Only shared members exist, so no instances are made.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>The message text: the number, then the caller's values.</summary>
        Public Shared Function NoiDung(ByVal ma As Integer, ByVal ParamArray thamSo() As Object) As String
            ' Nothing values and empty strings are dropped, so NoiDung(12, "A", Nothing, "", 5)
            ' gives "12: A - 5".
            Dim vals = If(thamSo, New Object() {}).Where(Function(x) x IsNot Nothing).Select(Function(x) x.ToString()).Where(Function(x) x <> "").ToArray()
            Return ma.ToString() & If(vals.Length > 0, ": " & String.Join(" - ", vals), "")
        End Function

        Public Shared Function Hien(ByVal ma As Integer, ByVal ParamArray thamSo() As Object) As MsgBoxResult
            ' This is asked once, with no auto close.
            Return Hien(ma, MsgBoxStyle.OkOnly, "", thamSo, 1, 0)
        End Function

        ''' <summary>Shows message ma with the style given; soLan is how many times it is asked (see HienLap).</summary>
        Public Shared Function Hien(ByVal ma As Integer, ByVal style As MsgBoxStyle, ByVal title As String, ByVal thamSo() As Object, ByVal soLan As Integer, ByVal tuDongDong As Integer) As MsgBoxResult
            Dim r = MsgBoxResult.Ok
            ' A soLan of 0 or less still asks once.
            For i = 1 To Math.Max(1, soLan)
                r = ModMsgBox.MsgBox(NoiDung(ma, thamSo), style, If(String.IsNullOrEmpty(title), ModMsgBox._THONGBAO_, title), Nothing, tuDongDong)
                ' No is reported as Cancel. The first refusal ends the loop, so later asks are
                ' skipped.
                If r = MsgBoxResult.Cancel OrElse r = MsgBoxResult.No Then Return MsgBoxResult.Cancel
            Next
            ' When every ask is accepted, this is the last answer.
            Return r
        End Function

        ''' <summary>Asks message ma (OK/Cancel) soLan times; Cancel at any time gives Cancel.</summary>
        Public Shared Function HienLap(ByVal ma As Integer, Optional ByVal soLan As Integer = 1, Optional ByVal t1 As Object = Nothing, Optional ByVal t2 As Object = Nothing, Optional ByVal t3 As Object = Nothing) As MsgBoxResult
            ' Unused t1 to t3 stay Nothing, and NoiDung leaves them out of the text.
            Return Hien(ma, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "", {t1, t2, t3}, soLan, 0)
        End Function
    End Class
End Namespace
