' Rebuilds assemblies and then parts from a loaded DBModel. On import, a name that
' User.ObjectExistsInList finds in the existing list gets a numeric suffix, and the rename is
' stored in the shared dicNames map under "<type name> <old name>". Parts read their assembly's
' rename from that map, so assemblies must be loaded first for parts to follow renamed parents.
Imports System.Xml.XPath
Imports System.Xml.Serialization


Partial Public Module GlbXML

    Public Sub LoadAssembliesFromModel(dbMdl As DBModel, blnImport As Boolean)
        For Each DbAsm In dbMdl.assemblies
            Dim asm As New Assembly
            Dim newAsmName As String = DbAsm.name
            If blnImport Then
                ' Example: if "Board" exists and getNextNameIndex returns 2, the assembly becomes
                ' "Board2" and dicNames maps "Assembly Board" to "Board2".
                If User.ObjectExistsInList(newAsmName, EMod.Assemblies) Then
                    'Change the name so that the imported assembly does not conflict with existing
                    newAsmName = newAsmName + CStr(User.getNextNameIndex(newAsmName, EMod.Assemblies))
                    dicNames.Add(GetType(Assembly).Name + " " + DbAsm.name, newAsmName)
                End If
            End If
            asm.create_assembly(newAsmName, DbAsm.colorName)
        Next
    End Sub

    Public Sub LoadPartsFromModel(dbMdl As DBModel, blnImport As Boolean)
        For Each dbPrt In dbMdl.parts
            Dim prt As New PaRtE
            Try
                Dim newPartName As String = dbPrt.name
                Dim newAsmName As String = dbPrt.asmName
                If blnImport Then
                    If User.ObjectExistsInList(newPartName, EMod.Assemblies) Then
                        newPartName = newPartName + CStr(User.getNextNameIndex(newPartName, EMod.Assemblies))
                        dicNames.Add(GetType(PaRtE).Name + " " + dbPrt.name, newPartName)
                    End If

                    Dim keyNm As String = GetType(Assembly).Name + " " + newAsmName
                    If dicNames.ContainsKey(keyNm) Then newAsmName = dicNames.Item(keyNm)
                End If
                prt.create_part(newPartName, newAsmName, dbPrt.colorName)
                prt.CompFileName = dbPrt.compFileName
                Try
                    If dbPrt.current = True Then EMod.CurrentPart = prt
                Catch exc As Exception
                    ' Added to avoid unhandled exception
                End Try
            Catch eexc As ArgumentException
                ' An ArgumentException raised while handling this part is reported, and the loop
                ' continues with the next part.
                User.PrintErr(eexc, False, "")
            End Try
        Next
    End Sub

End Module
