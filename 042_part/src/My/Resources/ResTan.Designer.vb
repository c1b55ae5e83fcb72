Namespace My.Resources
    ''' <summary>The procedure texts CreateStore reads (empty: they are the hospital database's own).</summary>
    Friend Class ResTan
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        Friend Shared ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("ResTan", GetType(ResTan).Assembly)
                Return resourceMan
            End Get
        End Property
        Friend Shared ReadOnly Property spLayChiTietXuatMau As String
            Get
                Return ResourceManager.GetString("spLayChiTietXuatMau")
            End Get
        End Property
        Friend Shared ReadOnly Property spgettonxuatkho As String
            Get
                Return ResourceManager.GetString("spgettonxuatkho")
            End Get
        End Property
        Friend Shared ReadOnly Property spduocxuatkhoct As String
            Get
                Return ResourceManager.GetString("spduocxuatkhoct")
            End Get
        End Property
        Friend Shared ReadOnly Property spgetduocnhapxuatct_xuatkho As String
            Get
                Return ResourceManager.GetString("spgetduocnhapxuatct_xuatkho")
            End Get
        End Property
        Friend Shared ReadOnly Property spgetduocnhapxuatctxuatkho As String
            Get
                Return ResourceManager.GetString("spgetduocnhapxuatctxuatkho")
            End Get
        End Property
        Friend Shared ReadOnly Property spduocxuatkhocttutachchitiet As String
            Get
                Return ResourceManager.GetString("spduocxuatkhocttutachchitiet")
            End Get
        End Property
        Friend Shared ReadOnly Property spdelchitietxuatkhohanghoa As String
            Get
                Return ResourceManager.GetString("spdelchitietxuatkhohanghoa")
            End Get
        End Property
        Friend Shared ReadOnly Property spgetsltonthucquydoi As String
            Get
                Return ResourceManager.GetString("spgetsltonthucquydoi")
            End Get
        End Property
    End Class
End Namespace
