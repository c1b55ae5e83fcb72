Imports System.ComponentModel
Imports LrSystemCore

Namespace LrHelperCore

    ''' <summary>
    ''' The patient header of the billing screens: the header of the clinical sheets plus the payment
    ''' state (StInfo) of the loaded patient, loaded with the parts named in TrangThaiBNCanNap.
    ''' </summary>
    Partial Public Class uc_HanhChinh_TT
        Inherits uc_HanhChinh

        Public Shadows Event MaKCBChanged(sender As Object, e As EventArgs)

        <Browsable(False)>
        Public Property StInfo As TrangThaiBN
        <Browsable(False)>
        Public Property TrangThaiBNCanNap As LayTrangThaiBNOptions = LayTrangThaiBNOptions.TatCa
        Public Property HienMaBN As Boolean = True

        <Browsable(False)>
        Public ReadOnly Property MaKCB As String
            Get
                Return LrMaKCB
            End Get
        End Property

        ''' <summary>Loads the header, then the payment state into the same StInfo (the screens have handed it to their
        ''' buttons); with no patient, or a state that does not load, StInfo is emptied.</summary>
        Public Overloads Function NapBenhNhan(maKCB As String) As Boolean
            Dim ok As Boolean = MyBase.NapBenhNhan(maKCB, 0, 0)
            If StInfo Is Nothing Then StInfo = New TrangThaiBN()
            Dim msg As String = ""
            If Not StInfo.SetMaKCB(If(ok, LrMaKCB, ""), TrangThaiBNCanNap, msg) Then
                StInfo.SetMaKCB("")
                If ok Then ModMsgBox.MsgBox(msg) : ok = False
            End If
            RaiseEvent MaKCBChanged(Me, EventArgs.Empty)
            Return ok
        End Function

        Public Sub SetFocus()
            txtMaKCB.Focus()
        End Sub

        Public Function DoProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            If LrDungPhimNong AndAlso keyData = Keys.Enter AndAlso txtMaKCB.Focused AndAlso Not [ReadOnly] Then
                NapBenhNhan(txtMaKCB.Text)
                Return True
            End If
            Return False
        End Function
    End Class

End Namespace
