' Gives the application short module-level access to shared LrSystemCore state: the working and
' report database connections, the ini file, and a clock read from the working connection. It also
' wraps cursor handling, error message boxes, reading the file version, and a ConfigChanged event
' that OnConfigChanged raises.
Imports LrSystemCore
Module ModSystem
    Public Property _helperAccessCode As String = "YUvhZ9nAcik="

    Public ReadOnly Property Now As DateTime
        Get
            ' The time comes from the working-data connection's Now(), not the local clock.
            Return ModConnectData.duLieuLamViec_.Now()
        End Get
    End Property

    Public ReadOnly Property Database As ConnectData
        Get
            Return ModConnectData.duLieuLamViec_
        End Get
    End Property
    Public ReadOnly Property ReportDatabase As ConnectData
        Get
            Return ModConnectData.duLieuBaoCao_
        End Get
    End Property

    Public ReadOnly Property IniFile As clsIniFile
        Get
            Return LrSystemCore.ModSystem.mIni_
        End Get
    End Property

    Public Event ConfigChanged As EventHandler

    Public Function WaitCursor() As Boolean
        ' True only while the current cursor is the wait cursor.
        Return Cursor.Current = Cursors.WaitCursor
    End Function

    Public Function GetCursor() As Cursor
        Return Cursor.Current
    End Function

    Public Sub SetCursor(Optional ByVal cur As Cursor = Nothing)
        ' Passing nothing restores the default cursor.
        If cur Is Nothing Then cur = Cursors.Default
        Cursor.Current = cur
    End Sub

    Public Sub ErrorMessage(ByVal text As String, Optional ByVal title As String = "")
        ModMsgBox.MsgBox(text, title, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing, 0)
    End Sub

    Public Function GetBuildInfo(Optional ByVal path As String = Nothing, Optional ByVal addHours As Integer = 7) As String
        ' An empty path means the version is read from the running executable.
        If String.IsNullOrEmpty(path) Then path = Application.ExecutablePath()

        Dim ver As FileVersionInfo = FileVersionInfo.GetVersionInfo(path)

        Return ver.FileVersion()
    End Function

    Public Sub OnConfigChanged()
        ' Handlers get Nothing as the sender.
        RaiseEvent ConfigChanged(Nothing, New EventArgs)
    End Sub

End Module
