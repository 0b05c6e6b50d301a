' Recreates every user key in the model from its direction, value, part name and assembly name.
Imports System.Xml.XPath
Imports System.Xml.Serialization

Partial Public Module GlbXML

    Public Sub LoadUserKeysFromDB(ByVal dbMod As DBModel)
        For Each dbKey As DBModel.DBUserKey In dbMod.userKeys
            Dim newKey As New UserKey
            newKey.create_userkey(dbKey.direction, dbKey.val, dbKey.partName, dbKey.asmName)
        Next
    End Sub
End Module
