' Extends the smart cell config editor so that signature and fingerprint cells get TORSATEC setup
' info objects, while other cell types use the base choice. Both constructors defer to the base,
' the parameterless one implicitly.
Imports CommonPrint
Imports CommonPrint.ReportHelper

Public Class TORSATECSmartCellExConfigEditor
    Inherits SmartCellExConfigEditor

    Protected Overrides Function InitSmartInfo(cellType As CellTypes) As ISmartCellExSetupInfo
        Select Case cellType
            Case CellTypes.SignatureCell
                Return New TORSATECSmartSignatureCellInfo
            Case CellTypes.FingerprintCell
                Return New TORSATECSmartFingerprintCellInfo
            Case Else
                Return MyBase.InitSmartInfo(cellType)
        End Select
    End Function

    Public Sub New(dropDown As Boolean)
        MyBase.New(dropDown)
    End Sub
    Public Sub New()

    End Sub
End Class
