' Loads a list of stored materials in one of two ways chosen by perm. When perm is 0, each
' material goes through create_material with its temperature rows packed into one bracketed
' string. On import, a clashing name either reuses the existing material when all properties match
' or is renamed with a numeric suffix recorded in dicNames. Otherwise each material is built field
' by field and appended to Materials with no name check.
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.IO



Partial Public Module GlbXML

    '
    'Loading all the materials from model file'
    '
    Public Sub LoadMaterialsFromModel(perm As String,
                                      mats_ As List(Of DBModel.DBMaterial),
                                      Optional blnImport As Boolean = False)


        ' perm is a string compared with the number 0, so it is converted to a number first; "0"
        ' takes the create_material path.
        If perm = 0 Then
            For Each dbMat As DBModel.DBMaterial In mats_
                Dim newMat As New MaterialE
                Dim tdStr As String = ""
                For Each tpr As DBModel.DBMaterial.DBMatTempProp In dbMat.tProps
                    Dim tmpT As Double = tpr.temp
                    Dim cp = tpr.cp
                    Dim kx = tpr.kx
                    Dim ky = tpr.ky
                    Dim kz = tpr.kz
                    ' Each row adds one group in the order temp, cp, kx, ky, kz; a row with temp
                    ' 20, cp 900 and every k at 200 adds "[20 900 200 200 200]".
                    tdStr = tdStr + "[" + CStr(tpr.temp) + " " + CStr(tpr.cp) + " " + CStr(tpr.kx) + " " + CStr(tpr.ky) + " " + CStr(tpr.kz) + "]"
                Next
                ' A material with no rows still gets one all-zero group, so the string is never
                ' empty.
                If tdStr = "" Then
                    tdStr = "[0 0 0 0 0]"
                End If
                Dim rho, elecrho, tREf As Double
                Dim nme As String = dbMat.name
                If blnImport Then
                    'First we have to check to see if the imported material properties already exist
                    'in the user's database

                    If User.ObjectExistsInList(nme, EMod.Materials_Model) Then
                        ' Name already exists, so we check to see if the other properties are identical, in all tdp's
                        Dim oldMat = CType(User.getObjectFromList(nme, EMod.Materials_Model), MaterialE)
                        ' Rows are compared only when the scalar properties match; otherwise
                        ' execution falls through to NotEqual and the material is renamed.
                        If oldMat.HasSameNonTDProperties(dbMat.orthSW, dbMat.tmpSW, dbMat.rho, dbMat.elecRho, dbMat.alpha, dbMat.tRef, dbMat.emissivity) Then
                            Dim tolerance As Double = 0.00001
                            If oldMat.TempDepProps.Count <> dbMat.tProps.Count Then
                                GoTo NotEqual
                            End If
                            Dim i As Integer = 0
                            ' Rows are compared by position, so identical rows stored in a
                            ' different order count as different; a True from
                            ' isAtLeastAsBigAsTolerance for any of the five values, at tolerance
                            ' 0.00001, goes to NotEqual.
                            For Each tpr As DBModel.DBMaterial.DBMatTempProp In dbMat.tProps
                                If CBool(User.isAtLeastAsBigAsTolerance(tpr.cp, oldMat.TempDepProps(i).Cp, tolerance) = True) Then GoTo NotEqual
                                If CBool(User.isAtLeastAsBigAsTolerance(tpr.kx, oldMat.TempDepProps(i).Kx, tolerance) = True) Then GoTo NotEqual
                                If CBool(User.isAtLeastAsBigAsTolerance(tpr.ky, oldMat.TempDepProps(i).Ky, tolerance) = True) Then GoTo NotEqual
                                If CBool(User.isAtLeastAsBigAsTolerance(tpr.kz, oldMat.TempDepProps(i).Kz, tolerance) = True) Then GoTo NotEqual
                                If CBool(User.isAtLeastAsBigAsTolerance(tpr.temp, oldMat.TempDepProps(i).Temp, tolerance) = True) Then GoTo NotEqual
                                i += 1
                            Next

                            ' everything was equal. Therefore, we dont need to create a new material
                            GoTo Skipper
                        End If

' A fully matching material jumps past this to Skipper instead, so nothing is created, no rename
' is recorded and the existing material keeps the name.
NotEqual:
                        ' Get an index, attach it to the name.
                        nme += CStr(User.getNextNameIndex(nme, EMod.Materials_Model))
                        ' The key follows the other loaders: "MaterialE <original name>" maps to
                        ' the suffixed name.
                        dicNames.Add(GetType(MaterialE).Name + " " + dbMat.name, nme)
                    End If
                End If
                rho = dbMat.rho
                elecrho = dbMat.elecRho
                tREf = dbMat.tRef
                ' rho, electrical rho and tRef are passed as strings, while perm and the packed
                ' row string go in unchanged.
                newMat.create_material(nme,
                                       dbMat.orthSW,
                                       dbMat.tmpSW,
                                       CStr(rho),
                                       CStr(elecrho),
                                       dbMat.alpha,
                                       CStr(tREf),
                                       dbMat.comment,
                                       perm,
                                       tdStr,
                                       dbMat.colorName,
                                       dbMat.emissivity,
                                       False)
Skipper:
            Next

        Else
            ' This branch ignores blnImport: names are taken as stored, and each row becomes a
            ' TempDepProp object instead of part of a string.
            For Each dbMat As DBModel.DBMaterial In mats_

                Dim newMat As New MaterialE
                'Adding the temperatur dependent properties of the material'
                For Each tpr As DBModel.DBMaterial.DBMatTempProp In dbMat.tProps
                    ' Constructing a temperatur dependent materials
                    ' with its properties at specific temperatures
                    Dim tdp As New TempDepProp
                    tdp.Cp = tpr.cp
                    tdp.Kx = tpr.kx
                    tdp.Ky = tpr.ky
                    tdp.Kz = tpr.kz
                    tdp.Temp = tpr.temp

                    newMat.TempDepProps.Add(tdp)
                Next
                'Reading the permutars properties'
                newMat.Alpha = dbMat.alpha
                newMat.SetColor(User.getColorFromNameOrARGB(dbMat.colorName))
                newMat.Comment = dbMat.comment
                newMat.ElecRho = dbMat.elecRho
                newMat.Emissivity = dbMat.emissivity
                newMat.Name = dbMat.name
                newMat.Rho = dbMat.rho
                newMat.SWorth = dbMat.orthSW
                newMat.SWTmp = dbMat.tmpSW
                newMat.Tref = dbMat.tRef
                Materials.Add(newMat)
            Next
        End If
    End Sub
End Module
