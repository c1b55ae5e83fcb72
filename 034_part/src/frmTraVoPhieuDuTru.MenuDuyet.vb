' Gives the form a write-only property that stores a Boolean flag.
Imports LrComponents.UIHelper
Imports LrSystemCore
Imports LrSystemCore.LrHelper

Partial Public Class frmTraVoPhieuDuTru
    Inherits System.Windows.Forms.Form

    Private WithEvents txtDGV_ As TextBox

    ''' <summary>
    ''' Callers can set this flag but never read it back.
    ''' </summary>
    Public WriteOnly Property menuDuyet() As Boolean
        Set(ByVal valBol As Boolean)
            bMenuDuyet_ = valBol
        End Set
    End Property

End Class
