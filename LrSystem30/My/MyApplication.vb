Namespace My

    Partial Friend Class MyApplication
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            ModKhoiDong.KhoiDong()
        End Sub

        ''' <summary>An error a screen does not handle is shown, and the program goes on.</summary>
        Private Sub MyApplication_UnhandledException(sender As Object, e As ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            LrSystemCore.ModMsgBox.MsgBox(e.Exception.Message, MsgBoxStyle.Critical, LrSystemCore.ModMsgBox._THONGBAO_)
            e.ExitApplication = False
        End Sub
    End Class
End Namespace
