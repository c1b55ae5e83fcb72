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
        Friend Shared ReadOnly Property sphuyphieunhaptraton As String
            Get
                Return ResourceManager.GetString("sphuyphieunhaptraton")
            End Get
        End Property
    End Class
End Namespace
