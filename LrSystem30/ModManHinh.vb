Imports LrSystemCore

''' <summary>
''' The screens of the parts in the build: the form class and how the program creates it. A screen that takes a
''' patient code gets the current patient (ModSystem.sMakcbLink).
''' </summary>
Public Module ModManHinh
    Public Function CacManHinh() As Dictionary(Of Type, Func(Of Form))
        Return New Dictionary(Of Type, Func(Of Form)) From {
            {GetType(frmXuatDungChung), Function() New frmXuatDungChung()},
            {GetType(frmTraVoPhieuDuTru), Function() New frmTraVoPhieuDuTru()}
        }
    End Function
End Module
