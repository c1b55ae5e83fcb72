' Part of a designer-managed Windows Forms form; it declares two grid text columns and a label,
' plus DataTable fields and a date that the rest of the class shares.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTraCuuTon
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets other parts of this class handle these controls' events through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents object_7c35b59b_e30c_4921_95ac_791725c89feb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_804c61b7_c829_4bb2_83ef_a6fbcf3b4659 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblcanhbaos As System.Windows.Forms.Label

#Region "Khai báo biến toàn cục "

    ''' <summary>
    ''' A Dim at class level is a private instance field, so each open form keeps its own tables.
    ''' </summary>
    Dim dtdmloaikk_ As DataTable
    Dim dtdmkk_ As DataTable
    Dim dtdmkkTheoQuyen_ As DataTable

    Dim dtdmdoituong_ As DataTable
    Dim dtbangton_ As DataTable
    Dim dtbangtonth_ As DataTable
    Dim dtDmloaidichvu_ As DataTable
    Dim dtdmphong_ As DataTable
    Dim dtdmnhomthuoc_ As DataTable
    Dim dtdmdonnguyen_ As DataTable
    Dim dtbangtontlluoi_ As DataTable
    Dim dtthongtinthau_ As DataTable

    '----------------Báo cáo tồn-------------------

    Dim bg As Date
#End Region

End Class
