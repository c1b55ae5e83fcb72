''' <summary>
''' The program's shell: lists the screens of the parts in the build and opens the chosen one.
''' A screen's class name given on the command line opens that screen at start.
''' </summary>
Public Class frmMainNew
    Inherits Form

    Public WithEvents lstManHinh As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}

    ''' <summary>The screens of the parts in the build: class name and how the program creates it.</summary>
    Public Shared ReadOnly Property DanhSachManHinh As Dictionary(Of String, Func(Of Form))
        Get
            Dim ds As New Dictionary(Of String, Func(Of Form))(StringComparer.OrdinalIgnoreCase)
            For Each manHinh In ModManHinh.CacManHinh()
                ds(manHinh.Key.Name) = manHinh.Value
            Next
            Return ds
        End Get
    End Property

    Public Sub New()
        Text = "LrSystem30"
        Size = New Size(420, 560)
        IsMdiContainer = False
        Controls.Add(lstManHinh)
        lstManHinh.Items.AddRange(DanhSachManHinh.Keys.OrderBy(Function(s) s).ToArray())
    End Sub

    ''' <summary>Creates the real form class of a listed screen and opens it.</summary>
    Public Shared Function MoManHinh(sTenLop As String) As Form
        Dim taoForm As Func(Of Form) = Nothing
        If Not DanhSachManHinh.TryGetValue(sTenLop, taoForm) Then Return Nothing
        Dim frm As Form = taoForm()
        frm.Show()
        Return frm
    End Function

    Private Sub frmMainNew_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim args = Environment.GetCommandLineArgs()
        If args.Length > 1 Then MoManHinh(args(1))
    End Sub

    Private Sub lstManHinh_DoubleClick(sender As Object, e As EventArgs) Handles lstManHinh.DoubleClick
        If lstManHinh.SelectedItem IsNot Nothing Then MoManHinh(CStr(lstManHinh.SelectedItem))
    End Sub

    Private Sub lstManHinh_KeyDown(sender As Object, e As KeyEventArgs) Handles lstManHinh.KeyDown
        If e.KeyCode = Keys.Enter AndAlso lstManHinh.SelectedItem IsNot Nothing Then MoManHinh(CStr(lstManHinh.SelectedItem))
    End Sub
End Class
