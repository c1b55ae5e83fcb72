' Imports several project namespaces and declares a public class that has no fields, properties or
' methods.
Imports LrConnectData.ConnectDB
Imports LrConnectData.ConnectDB.SQLtoGrid
Imports LrHelpers.GlobalVariable
Imports LrHelpers.Languages
Imports LrHelpers.ReadWrite
Imports LrHelpers.Message
Imports LrHelpers.Message.frmWait

Public Class CreateStore

End Class
