' Stands in for the lab's specimen-ID service of the new sample workflow (iSudungQuyTrinhNBPMoi = 1), which isn't
' here: it gives the lab orders of a slip their specimen IDs (barcodes). Here no specimen ID is made (see README).

''' <summary>The specimen IDs of a slip's lab orders.</summary>
Public Class clsSpecimensHelper
    ''' <summary>Asks the specimen service for the IDs of the orders (keys makcb, mathanhtoans); False: the service isn't here.</summary>
    Public Shared Function GenerateSID(ByVal args As Dictionary(Of String, Object)) As Boolean
        Return False
    End Function
End Class
