Imports LrSystemCore

Public Class CreateStore

   ''' <summary>
   ''' The method name repeats its procedure name and version argument, with the version's dots
   ''' written as underscores, but nothing in the code checks that the name and arguments match.
   ''' </summary>
   Public Function Store_N_465_spgetkysothanhtoanrv_6_3_0_0() As String
      ' With the flag set, the result is an empty array that lacks even the CreateProcedure
      ' statement.
      If FlgIgnoreUpdatePrirenor Then
         Return JsonSerializeObject(New Object() {})
      End If
      ' The version must be written with dots or underscores only, since only "_" is converted
      ' before comparison.
      Return GetProcUpdateData("spgetkysothanhtoanrv", "6.3.0.0")
   End Function
   ''' <summary>
   ''' The early return means GetProcUpdateData is never called while the flag is set.
   ''' </summary>
   Public Function Store_N_466_spupdkysothanhtoanrv_6_3_0_0() As String
      If FlgIgnoreUpdatePrirenor Then
         Return JsonSerializeObject(New Object() {})
      End If
      Return GetProcUpdateData("spupdkysothanhtoanrv", "6.3.0.0")
   End Function
   ''' <summary>
   ''' The procedure name keeps its "XML" suffix exactly as it appears in the method name.
   ''' </summary>
   Public Function Store_N_467_spgetkysothanhtoanrvXML_6_3_0_0() As String
      If FlgIgnoreUpdatePrirenor Then
         Return JsonSerializeObject(New Object() {})
      End If
      Return GetProcUpdateData("spgetkysothanhtoanrvXML", "6.3.0.0")
   End Function
   Public Function Store_N_468_spchkdakysothanhtoanrv_6_3_0_0() As String
      If FlgIgnoreUpdatePrirenor Then
         Return JsonSerializeObject(New Object() {})
      End If
      Return GetProcUpdateData("spchkdakysothanhtoanrv", "6.3.0.0")
   End Function
   ''' <summary>
   ''' The number after N_ never reaches GetProcUpdateData, since only the procedure name and
   ''' version are passed, so it has no effect on the returned string.
   ''' </summary>
   Public Function Store_N_236_spgetkysokhoaravien_6_3_0_0() As String
      If FlgIgnoreUpdatePrirenor Then
         Return JsonSerializeObject(New Object() {})
      End If
      Return GetProcUpdateData("spgetkysokhoaravien", "6.3.0.0")
   End Function
   Public Function Store_N_237_spupdkysokhoaravien_6_3_0_0() As String
      If FlgIgnoreUpdatePrirenor Then
         Return JsonSerializeObject(New Object() {})
      End If
      Return GetProcUpdateData("spupdkysokhoaravien", "6.3.0.0")
   End Function
   Public Function Store_N_238_spgetkysokhoaravienXML_6_3_0_0() As String
      If FlgIgnoreUpdatePrirenor Then
         Return JsonSerializeObject(New Object() {})
      End If
      Return GetProcUpdateData("spgetkysokhoaravienXML", "6.3.0.0")
   End Function
   Public Function Store_N_563_spchkdakysokhoaravien_6_3_0_0() As String
      If FlgIgnoreUpdatePrirenor Then
         Return JsonSerializeObject(New Object() {})
      End If
      Return GetProcUpdateData("spchkdakysokhoaravien", "6.3.0.0")
   End Function
   Public Function Store_N_106_spxoathuocvtbn100_6_3_0_0() As String
      If FlgIgnoreUpdatePrirenor Then
         Return JsonSerializeObject(New Object() {})
      End If
      Return GetProcUpdateData("spxoathuocvtbn100", "6.3.0.0")
   End Function
   Public Function Store_N_242_spchkdonthuocdaduyet_6_3_0_0() As String
      If FlgIgnoreUpdatePrirenor Then
         Return JsonSerializeObject(New Object() {})
      End If
      Return GetProcUpdateData("spchkdonthuocdaduyet", "6.3.0.0")
   End Function
End Class
