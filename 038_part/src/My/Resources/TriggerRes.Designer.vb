Namespace My.Resources
    ''' <summary>The trigger scripts CreateStore.Store_CLS_UpdateTrigger reads (empty: they are the hospital database's own).</summary>
    Friend Class TriggerRes
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        Friend Shared ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("038_part.TriggerRes", GetType(TriggerRes).Assembly)
                Return resourceMan
            End Get
        End Property
    End Class
End Namespace
