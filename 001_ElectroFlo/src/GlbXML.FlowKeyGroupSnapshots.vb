' Turns the live boundary-condition, mesh-key, group and coordinate-frame objects of the model
' into flat records of numbers, flags and name strings, so they can be written out with
' XmlSerializer. Each Friend constructor takes one live object and copies its scalar settings.
' Object references such as functions, tables, surfaces, blocks, solids, materials and nodes
' become their Name or ToString text, so whatever reads these records back has to find the objects
' again by those same strings. Many name lists are filled only when a switch such as DataSW,
' TambSW or PlaneSW has a certain value. A few constructors look up the object's position in
' global lists under GlbModelE.EMod, so the object must already be in the model when it is
' converted.
Imports System.Math
Imports System.Xml.Serialization
Imports System.Collections.Generic
Partial Public Module GlbXML
    Partial Public Class DBModel

#Region "Classes"
        Partial Public Class DBVoltage


            ''' <summary>
            ''' Copies a voltage BC into this record. Every linked object is stored by name, and the
            ''' x1..z2 box and switches are copied whatever the switch values are.
            ''' </summary>
            Friend Sub New(ByVal volt As BCVoltage.Voltage)
                dataSW = volt.DataSW
                direction = volt.Direction
                voltage = volt.VoltageValue
                hidden = volt.Hidden
                include = volt.Include
                name = volt.Name
                planeSW = volt.PlaneSW
                x1 = volt.X1
                x2 = volt.X2
                y1 = volt.Y1
                y2 = volt.Y2
                z1 = volt.Z1
                z2 = volt.Z2
                geomType = volt.GeomType
                ' The resistance value and its switch come from the nested ResistVar object, so
                ' volt.ResistVar must not be Nothing when this constructor runs.
                resistance = volt.ResistVar.Value
                resDataSW = volt.ResistVar.DataSW

                ' Function and table names are gathered only when DataSW is 1. For any other value
                ' this constructor never creates functs or tables, so a reader should treat a
                ' missing list as not data-driven rather than as an empty one.
                If volt.DataSW = 1 Then
                    functs = New List(Of String)
                    For Each f As GlbBC.VarFunct In volt.Functs
                        functs.Add(f.Name)
                    Next
                    tables = New List(Of String)
                    For Each t As GlbBC.VarTable In volt.Tables
                        tables.Add(t.Name)
                    Next
                End If
                ' The resistance variable has its own switch, independent of volt.DataSW. For
                ' example, DataSW 0 with ResistVar.DataSW 1 stores resFuncts and resTables but no
                ' functs or tables.
                If volt.ResistVar.DataSW = 1 Then
                    resFuncts = New List(Of String)
                    For Each f As GlbBC.VarFunct In volt.ResistVar.Functs
                        resFuncts.Add(f.Name)
                    Next
                    resTables = New List(Of String)
                    For Each t As GlbBC.VarTable In volt.ResistVar.Tables
                        resTables.Add(t.Name)
                    Next
                End If

                ' When PlaneSW is No, the target geometry is recorded as names. For other PlaneSW
                ' values only the coordinates copied above describe where the voltage applies.
                If volt.PlaneSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                    surfNames = New List(Of String)
                    For Each srf As GlbSurface.Surface In volt.Surfaces
                        ' Surfaces and blocks are identified by their ToString text while solids
                        ' use Name, so matching them on load has to use the same form for each
                        ' kind.
                        surfNames.Add(srf.ToString())
                    Next
                    blkNames = New List(Of String)
                    For Each blk As GlbBlk.Block In volt.Blocks
                        blkNames.Add(blk.ToString())
                    Next
                    solNames = New List(Of String)
                    For Each sld As GlbGeom.Solid In volt.Solids
                        solNames.Add(sld.Name)
                    Next
                End If
            End Sub

            ''' <summary>
            ''' Empty constructor for XmlSerializer, which needs a public parameterless constructor
            ''' to create the object before it fills the public fields.
            ''' </summary>
            Public Sub New()
            End Sub
        End Class


        ''' <summary>
        ''' Serializable record of a convection BC. Under XmlSerializer each public field becomes an
        ''' element named after the field, so renaming a field changes the saved format.
        ''' </summary>
        <Serializable()> _
        Public Class DBConvection
            Public name As String
            Public charLength As Single
            Public corrSW As Byte
            Public correlName As String
            Public dataSW As Byte
            Public direction As Byte
            Public hidden As Boolean
            Public include As Boolean
            Public hValue As Single
            Public planeSW As Byte
            Public tAmbient As Single
            Public tAmbSW As Byte
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double
            Public velocity As Single
            Public tNodeName As String

            Public surfNames As List(Of String)
            Public functs As List(Of String)
            Public tables As List(Of String)
            Public tAmbFuncts As List(Of String)
            Public tAmbTables As List(Of String)

            ''' <summary>
            ''' Copies a convection BC into flat fields. The correlation, ambient node, surfaces,
            ''' functions and tables are replaced by their names.
            ''' </summary>
            Friend Sub New(ByVal conv As BCConvection.Convection)

                charLength = conv.CharLength
                corrSW = conv.CorrSW
                ' CorrSW is a Byte, so this branch covers every nonzero value and reads
                ' conv.Correl.Name, which needs Correl to be set. A value of 0 stores an empty
                ' name.
                If conv.CorrSW > 0 Then
                    correlName = conv.Correl.Name
                Else
                    correlName = ""
                End If
                dataSW = conv.DataSW
                direction = conv.Direction
                hidden = conv.Hidden
                hValue = conv.Hvalue
                include = conv.Include
                name = conv.Name
                planeSW = conv.PlaneSW
                tAmbient = conv.Tambient
                tAmbSW = conv.TambSW
                x1 = conv.X1
                x2 = conv.X2
                y1 = conv.Y1
                y2 = conv.Y2
                z1 = conv.Z1
                z2 = conv.Z2
                velocity = conv.Velocity
                ' A TambSW of 2 reads conv.TNode and keeps its name. A TambSW of 1 is handled
                ' further down by recording the Tamb variable's functions and tables. For other
                ' values only the scalar tAmbient carries the ambient setting.
                If conv.TambSW = 2 Then
                    tNodeName = conv.TNode.Name
                Else
                    tNodeName = ""
                End If

                If conv.DataSW = 1 Then
                    functs = New List(Of String)
                    For Each f As GlbBC.VarFunct In conv.Functs
                        functs.Add(f.Name)
                    Next
                    tables = New List(Of String)
                    For Each t As GlbBC.VarTable In conv.Tables
                        tables.Add(t.Name)
                    Next
                End If
                ' Only surfaces are recorded, and they come from TSurfaces. Blocks and solids are
                ' not kept here, unlike in the voltage record.
                If conv.PlaneSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                    surfNames = New List(Of String)
                    For Each srf As GlbSurface.Surface In conv.TSurfaces
                        surfNames.Add(srf.ToString())
                    Next
                End If
                ' For TambSW 1 the ambient variable's own function and table names are saved, so
                ' conv.Tamb must be set in that case. For any other TambSW both lists stay
                ' uncreated.
                If conv.TambSW = 1 Then
                    tAmbFuncts = New List(Of String)
                    For Each f As GlbBC.VarFunct In conv.Tamb.Functs
                        tAmbFuncts.Add(f.Name)
                    Next
                    tAmbTables = New List(Of String)
                    For Each t As GlbBC.VarTable In conv.Tamb.Tables
                        tAmbTables.Add(t.Name)
                    Next
                End If

            End Sub

            Public Sub New()
            End Sub
        End Class


        ''' <summary>
        ''' Region form of the convection record. It has no direction or surface list, but it adds
        ''' per-axis flags and a tolerance.
        ''' </summary>
        <Serializable()> _
        Public Class DBConvectionRegion
            Public name As String
            Public charLength As Single
            Public corrSW As Byte
            Public correlName As String
            Public dataSW As Byte
            Public hidden As Boolean
            Public include As Boolean
            Public hValue As Single
            Public planeSW As Byte
            Public tAmbient As Single
            Public tAmbSW As Byte
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double
            Public velocity As Single
            Public tNodeName As String
            Public functs As List(Of String)
            Public tables As List(Of String)
            Public tAmbFuncts As List(Of String)
            Public tAmbTables As List(Of String)
            Public xDir As Boolean
            Public yDir As Boolean
            Public zDir As Boolean
            Public tolerance As Single

            ''' <summary>
            ''' Follows the same copy pattern as the DBConvection constructor, except for which
            ''' CorrSW values read the correlation name.
            ''' </summary>
            Friend Sub New(ByVal cnvReg As BCConvectionRegion.ConvectionRegion)
                charLength = cnvReg.CharLength
                corrSW = cnvReg.CorrSW
                ' Only CorrSW 1 or 2 reads Correl. For example, CorrSW 3 stores an empty
                ' correlation name here, while DBConvection would try to read Correl for the same
                ' value.
                If cnvReg.CorrSW = 1 Or cnvReg.CorrSW = 2 Then
                    correlName = cnvReg.Correl.Name
                Else
                    correlName = ""
                End If
                dataSW = cnvReg.DataSW
                hidden = cnvReg.Hidden
                hValue = cnvReg.Hvalue
                include = cnvReg.Include
                name = cnvReg.Name
                tAmbient = cnvReg.Tambient
                tAmbSW = cnvReg.TambSW
                x1 = cnvReg.X1
                x2 = cnvReg.X2
                y1 = cnvReg.Y1
                y2 = cnvReg.Y2
                z1 = cnvReg.Z1
                z2 = cnvReg.Z2
                velocity = cnvReg.Velocity
                If cnvReg.TambSW = 2 Then
                    tNodeName = cnvReg.TNode.Name
                Else
                    tNodeName = ""
                End If
                ' The axis flags and tolerance are copied as they are; nothing here interprets
                ' them.
                xDir = cnvReg.XDir
                yDir = cnvReg.YDir
                zDir = cnvReg.ZDir
                tolerance = cnvReg.Tolerance

                ' functs and tables exist only for DataSW 1, and tAmbFuncts and tAmbTables only
                ' for TambSW 1. Otherwise they stay Nothing in the saved record.
                If cnvReg.DataSW = 1 Then
                    functs = New List(Of String)
                    For Each f As GlbBC.VarFunct In cnvReg.Functs
                        functs.Add(f.Name)
                    Next
                    tables = New List(Of String)
                    For Each t As GlbBC.VarTable In cnvReg.Tables
                        tables.Add(t.Name)
                    Next
                End If
                If cnvReg.TambSW = 1 Then
                    tAmbFuncts = New List(Of String)
                    For Each f As GlbBC.VarFunct In cnvReg.Tamb.Functs
                        tAmbFuncts.Add(f.Name)
                    Next
                    tAmbTables = New List(Of String)
                    For Each t As GlbBC.VarTable In cnvReg.Tamb.Tables
                        tAmbTables.Add(t.Name)
                    Next
                End If
            End Sub

            Public Sub New()
            End Sub

        End Class

        ''' <summary>
        ''' Record of one radiation network plane: its direction, emissivity, material name, the
        ''' plane's extent as a box, and the names of the blocks on it.
        ''' </summary>
        <Serializable()> _
        Public Class DBRadNetPlane
            Public direction As Byte
            Public emissivity As Single
            Public id As Integer
            Public matName As String
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double
            ''' <summary>
            ''' Created at declaration, so the list exists after either constructor and the loop
            ''' below can add to it directly.
            ''' </summary>
            Public blkNames As List(Of String) = New List(Of String)

            Friend Sub New(ByVal pme As GlbBC.PlaneMatEms)
                direction = pme.Pln.Direction
                emissivity = pme.Emiss
                ' id is the entry's position in the model's BCRadiationNetworkPlanes list. pme
                ' must already be in that list or IndexOf gives -1, and reordering the list
                ' changes the ids that later saves produce.
                id = GlbModelE.EMod.BCRadiationNetworkPlanes.IndexOf(pme)
                ' If reading the material name throws for any reason, such as pme.Mat being
                ' Nothing, matName becomes an empty string and the save goes on.
                Try
                    matName = pme.Mat.Name
                Catch ex As Exception
                    matName = ""
                End Try
                ' The direction chooses which concrete plane type to cast to. The plane's fixed
                ' coordinate is written to both ends of its axis, giving a zero-thickness box. For
                ' example, an XPlane at X 2.5 spanning Y 0..1 and Z 0..3 gives x1 = x2 = 2.5, y1 =
                ' 0, y2 = 1, z1 = 0, z2 = 3.
                Select Case pme.Pln.Direction
                    Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                        ' CType throws InvalidCastException if Pln is not really an XPlane, so
                        ' Direction and the plane's actual type must agree. A direction matching
                        ' none of the three cases leaves all six coordinates at 0.
                        With CType(pme.Pln, GlbSurface.XPlane)
                            x1 = .X
                            x2 = .X
                            y1 = .Y1
                            y2 = .Y2
                            z1 = .Z1
                            z2 = .Z2
                        End With
                    Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                        With CType(pme.Pln, GlbSurface.YPlane)
                            x1 = .X1
                            x2 = .X2
                            y1 = .Y
                            y2 = .Y
                            z1 = .Z1
                            z2 = .Z2
                        End With
                    Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                        With CType(pme.Pln, GlbSurface.ZPlane)
                            x1 = .X1
                            x2 = .X2
                            y1 = .Y1
                            y2 = .Y2
                            z1 = .Z
                            z2 = .Z
                        End With
                End Select
                ' The blocks attached to the plane are stored by their ToString text, in the order
                ' blk2Ds lists them.
                For Each blk As GlbBlk.Block In pme.blk2Ds
                    blkNames.Add(blk.ToString())
                Next
            End Sub

            Public Sub New()
            End Sub
        End Class

        ''' <summary>
        ''' Heat exchanger record. The inlet temperature and the source exchanger's name are
        ''' exclusive of each other, and so are the surface name and the coordinate box.
        ''' </summary>
        <Serializable()> _
        Public Class DBHeatExchanger
            Public name As String
            Public hidden As Boolean
            Public include As Boolean
            Public planeSW As Byte
            Public direction As Byte
            Public effectSide As Byte
            Public inletFromOther As Boolean
            Public flowDirection As Byte
            Public fromHXName As String
            Public temperature As Single
            Public heatTransCoef As Single
            Public massFlowRate As Single
            Public specificHeat As Single
            Public surfName As String
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double

            Friend Sub New(ByVal hx As BCHeatExchanger.HeatExchanger)
                hidden = hx.Hidden
                include = hx.Include
                name = hx.Name
                planeSW = hx.PlaneSW
                direction = hx.Direction
                effectSide = hx.Effective_Side
                flowDirection = hx.Flow_Direction
                inletFromOther = hx.Inlet_FromOther
                ' When the inlet comes from another exchanger, that exchanger's name is kept and
                ' temperature is forced to 0, which means From_HeatEx must be set. Otherwise
                ' fromHXName is empty, so inletFromOther tells which of the two fields holds the
                ' real value.
                If hx.Inlet_FromOther Then
                    fromHXName = hx.From_HeatEx.Name
                    temperature = 0
                Else
                    temperature = hx.Temperature
                    fromHXName = ""
                End If
                heatTransCoef = hx.Heat_Trans_Coef
                massFlowRate = hx.Mass_Flow_Rate
                specificHeat = hx.Specific_Heat

                ' For PlaneSW No, a single name is kept: the first block's ToString if there are
                ' any blocks, else the surface's Name, else an empty string. The coordinates are
                ' then zeroed. With two blocks, for example, only Blocks(0) is saved.
                If hx.PlaneSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                    If hx.Blocks.Count > 0 Then
                        surfName = hx.Blocks(0).ToString()
                    ElseIf hx.Surface IsNot Nothing Then
                        surfName = hx.Surface.Name
                    Else
                        surfName = ""
                    End If
                    x1 = 0
                    x2 = 0
                    y1 = 0
                    y2 = 0
                    z1 = 0
                    z2 = 0
                Else
                    surfName = ""
                    x1 = hx.X1
                    x2 = hx.X2
                    y1 = hx.Y1
                    y2 = hx.Y2
                    z1 = hx.Z1
                    z2 = hx.Z2
                End If

            End Sub

            Public Sub New()
            End Sub

        End Class

        ''' <summary>
        ''' Fan record holding the shape, placement, hub, swirl and flow settings, plus the fan
        ''' curve as a list of DBQDp points.
        ''' </summary>
        <Serializable()> _
        Public Class DBFan
            Public name As String
            Public direction As Byte
            Public hidden As Boolean
            Public include As Boolean
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double
            Public isCircular As Boolean
            Public blkName As String
            Public cOff1 As Double
            Public cOff2 As Double
            Public planeSW As Byte
            Public radius As Double
            Public width1 As Double
            Public width2 As Double
            Public qDps As List(Of DBQDp)
            Public isHub As Boolean
            Public hubDiameter As Single
            Public hubSizePctg As Single
            Public power As Single
            Public isSwirl As Boolean
            Public isRPM As Boolean
            Public rpm As Single
            Public slippingFactor As Single
            Public magnitude As Single 'SPECIFY COMPLETE DIMENSIONAL VELOCITY
            Public flowType As Byte
            Public isVolumetricFlowRate As Boolean
            Public volumetricFlowRate As Single
            Public massFlowRate As Single
            Public isClockWise As Boolean
            Public extrudeNegative As Boolean

            Friend Sub New(ByVal fn As BCFan.Fan)
                direction = fn.Direction
                hidden = fn.Hidden
                include = fn.Include
                name = fn.Name
                x1 = fn.X1
                x2 = fn.X2
                y1 = fn.Y1
                y2 = fn.Y2
                z1 = fn.Z1
                z2 = fn.Z2
                isCircular = fn.blnCircular
                blkName = fn.BlockName
                cOff1 = fn.Coff1
                cOff2 = fn.Coff2

                planeSW = fn.PlaneSW
                radius = fn.Radius
                width1 = fn.Width1
                width2 = fn.Width2
                ' qDps is always created, so a fan whose lstQDps is Nothing saves an empty list
                ' rather than no list. The points keep the order they have in lstQDps.
                qDps = New List(Of DBQDp)
                If fn.lstQDps IsNot Nothing Then
                    For Each qdp As BCFan.Fan.Q_Dp In fn.lstQDps
                        Dim dq As New DBQDp(qdp)
                        qDps.Add(dq)
                    Next
                End If

                ' Every hub, swirl and flow value is copied whatever the isRPM,
                ' isVolumetricFlowRate and flowType flags say, so the record also holds values
                ' that those flags may leave inactive.
                isHub = fn.isHub
                hubDiameter = fn.hubDiameter
                hubSizePctg = fn.hubSizePctg
                power = fn.power
                isSwirl = fn.isSwirl
                isRPM = fn.isRPM
                rpm = fn.rpm
                slippingFactor = fn.slippingFactor
                magnitude = fn.magnitude
                flowType = fn.flowType
                isVolumetricFlowRate = fn.isVolumetricFlowRate
                volumetricFlowRate = fn.volumetricFlowRate
                massFlowRate = fn.massFlowRate
                isClockWise = fn.isClockWise
                extrudeNegative = fn.extrudeNegative
            End Sub

            Public Sub New()
            End Sub


            ''' <summary>
            ''' One fan-curve point, holding the Q and Dp values of a single Q_Dp entry.
            ''' </summary>
            <Serializable()> _
            Public Class DBQDp
                Public q As Single
                Public dP As Single

                Friend Sub New(ByVal qdp As BCFan.Fan.Q_Dp)
                    dP = qdp.Dp
                    q = qdp.Q
                End Sub
                Public Sub New()
                End Sub
            End Class

        End Class

        ''' <summary>
        ''' Vent record with placement, open ratio, loss coefficient and material name.
        ''' </summary>
        <Serializable()> _
        Public Class DBVent
            Public name As String
            Public direction As Byte
            Public hidden As Boolean
            Public include As Boolean
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double
            Public blkName As String
            Public planeSW As Byte
            Public openRatio As Single
            Public lossCoef As Single
            Public matName As String

            Friend Sub New(ByVal vnt As BCVent.Vent)
                direction = vnt.Direction
                hidden = vnt.Hidden
                include = vnt.Include
                name = vnt.Name
                x1 = vnt.X1
                x2 = vnt.X2
                y1 = vnt.Y1
                y2 = vnt.Y2
                z1 = vnt.Z1
                z2 = vnt.Z2
                blkName = vnt.BlockName
                planeSW = vnt.PlaneSW
                openRatio = vnt.OpenRatio
                lossCoef = vnt.LossCoefficient
                ' The material name is read straight from vnt.Mat with no fallback, so Mat must be
                ' set on every vent that is saved.
                matName = vnt.Mat.Name
            End Sub

            Public Sub New()
            End Sub

        End Class

        ''' <summary>
        ''' Inlet/outlet record with its type, direction, box and, for surface-based ones, the
        ''' surface names.
        ''' </summary>
        <Serializable()> _
        Public Class DBInletOutlet
            Public name As String
            Public direction As Byte
            Public hidden As Boolean
            Public include As Boolean
            Public ioType As Byte
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double
            Public planeSW As Byte
            Public surfNames As List(Of String)

            Friend Sub New(ByVal inOut As BCInletOutlet.InletOutlet)
                direction = inOut.direction
                hidden = inOut.Hidden
                include = inOut.Include
                name = inOut.Name
                ioType = inOut.ioType
                planeSW = inOut.PlaneSW
                x1 = inOut.X1
                x2 = inOut.X2
                y1 = inOut.Y1
                y2 = inOut.Y2
                z1 = inOut.Z1
                z2 = inOut.Z2
                ' Surface names are gathered only when PlaneSW is No. In every other case
                ' surfNames stays Nothing and the box alone gives the location.
                If inOut.PlaneSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                    surfNames = New List(Of String)
                    For Each srf As GlbSurface.Surface In inOut.surfaces
                        surfNames.Add(srf.ToString())
                    Next
                End If
            End Sub

            Public Sub New()
            End Sub

        End Class

        ''' <summary>
        ''' Solid resistance record with its material, main solid, thickness, per-face flags and the
        ''' names of the solids it covers.
        ''' </summary>
        <Serializable()> _
        Public Class DBSolidResistance
            Public name As String
            Public hidden As Boolean
            Public include As Boolean
            Public matName As String
            Public resistToFluid As Boolean
            Public solMainName As String
            Public thickness As Single
            Public resistToAllSolids As Boolean
            Public xNeg As Boolean
            Public xPos As Boolean
            Public yNeg As Boolean
            Public yPos As Boolean
            Public zNeg As Boolean
            Public zPos As Boolean
            Public solNames As List(Of String)

            Friend Sub New(ByVal res As BCResistSolid.SolidResistance)
                hidden = res.Hidden
                include = res.Include
                name = res.Name
                ' Both res.mat and res.solidMain are read for their names, so each must be set
                ' before conversion.
                matName = res.mat.Name
                resistToFluid = res.includeResToFluid
                solMainName = res.solidMain.Name
                thickness = res.thickness
                resistToAllSolids = res.resistanceToAllSolids
                xNeg = res.resistXNeg
                xPos = res.resistXPos
                yNeg = res.resistYNeg
                yPos = res.resistYPos
                zNeg = res.resistZNeg
                zPos = res.resistZPos

                ' solNames is always created, even when res.solids is empty. Solids are stored by
                ' Name, not by ToString.
                solNames = New List(Of String)
                For Each sol As GlbGeom.Solid In res.solids
                    solNames.Add(sol.Name)
                Next
            End Sub

            Public Sub New()
            End Sub
        End Class

        ''' <summary>
        ''' Record of a user-placed key: its coordinate axis, its value, and the part and assembly
        ''' it belongs to, both by name.
        ''' </summary>
        <Serializable()> _
        Public Class DBUserKey
            Public direction As String
            Public val As Double
            Public asmName As String
            Public partName As String

            Friend Sub New(ByVal uk As GlbKey.UserKey)
                ' The assembly is reached through the part's AssemblyPtr, so both PartPtr and its
                ' AssemblyPtr must be set.
                asmName = uk.PartPtr.AssemblyPtr.Name
                direction = uk.Coord
                partName = uk.PartPtr.Name
                val = uk.ValNK
            End Sub

            Public Sub New()
            End Sub
        End Class

        ''' <summary>
        ''' Record of one mesh key point with its grading, spacing, cell count and position within
        ''' its axis list.
        ''' </summary>
        <Serializable()> _
        Public Class DBKeyPtMesh
            Public direction As String
            Public dxMax As Double
            Public gradeL As Double
            Public gradeR As Double
            Public index As Integer
            Public value As Double
            Public method As Short
            Public numCVs As Short
            Public ratio As Double
            Public thickL As Double
            Public thickR As Double

            ''' <summary>
            ''' The caller gives the axis, because the record needs it to decide which of the
            ''' model's key point lists the index is taken from.
            ''' </summary>
            Friend Sub New(ByVal ky As GlbKey.Key, ByVal direction As String)
                Me.direction = direction
                dxMax = ky.Dxmx
                gradeL = ky.Grdl
                gradeR = ky.Grdr

                ' The axis is matched after ToUpper, so "x" and "X" both choose KeyPntsX. A key
                ' missing from its list gets -1, and any axis string other than X, Y or Z leaves
                ' index at its default 0.
                Select Case Me.direction.ToUpper
                    Case "X"
                        index = GlbModelE.EMod.MeshProperties.KeyPntsX.IndexOf(ky)
                    Case "Y"
                        index = GlbModelE.EMod.MeshProperties.KeyPntsY.IndexOf(ky)
                    Case "Z"
                        index = GlbModelE.EMod.MeshProperties.KeyPntsZ.IndexOf(ky)
                End Select
                method = ky.MshTp
                numCVs = ky.Ncv
                ratio = ky.Rfl
                thickL = ky.Dxl
                thickR = ky.Dxr
                value = ky.XK
            End Sub

            Public Sub New()
            End Sub
        End Class

        ''' <summary>
        ''' Group record that flattens every member into a name and type pair.
        ''' </summary>
        <Serializable()> _
        Public Class DBGroup
            Public name As String
            Public items As List(Of DBGroupItem)

            ''' <summary>
            ''' Members are added in a fixed order: solids, then BCs, then links, nodes and vias.
            ''' Solids and BCs take their runtime class name from GetType.Name as their type, so
            ''' renaming those classes changes the saved type strings. Links, nodes and vias use the
            ''' fixed strings "Link", "Node" and "Via".
            ''' </summary>
            Friend Sub New(ByVal grp As GlbGroup.Group)
                name = grp.Name
                items = New List(Of DBGroupItem)
                Dim item As DBGroupItem
                For Each sld As GlbGeom.Solid In grp.Solids
                    item = New DBGroupItem(sld.Name, sld.GetType.Name)
                    items.Add(item)
                Next
                For Each bc As GlbBC.BC In grp.BCList
                    item = New DBGroupItem(bc.Name, bc.GetType.Name)
                    items.Add(item)
                Next
                ' Links and vias come from the Values of their collections, so their order follows
                ' how those collections enumerate.
                For Each lk As GlbLink.Link In grp.Links.Values
                    item = New DBGroupItem(lk.Name, "Link")
                    items.Add(item)
                Next
                For Each nd As GlbLink.Node In grp.Nodes
                    item = New DBGroupItem(nd.Name, "Node")
                    items.Add(item)
                Next
                For Each via As GlbVia.Via In grp.Vias.Values
                    item = New DBGroupItem(via.Name, "Via")
                    items.Add(item)
                Next
            End Sub

            Public Sub New()
            End Sub

            ''' <summary>
            ''' One member of a group. The type string is what tells apart members of different
            ''' kinds that share the same name.
            ''' </summary>
            <Serializable()> _
            Public Class DBGroupItem
                Public name As String
                Public type As String

                Friend Sub New(ByVal name_ As String, ByVal type_ As String)
                    name = name_
                    type = type_
                End Sub

                Public Sub New()
                End Sub
            End Class

        End Class

        ''' <summary>
        ''' Record of a coordinate frame with its origin, its X and Y direction strings and its
        ''' hidden flag.
        ''' </summary>
        <Serializable()> _
        Public Class DBCoordFrame
            Public name As String
            Public hidden As Boolean
            Public x As Double
            Public y As Double
            Public z As Double


            ''' <summary>
            ''' Only the X and Y direction strings are stored, and they are copied as they are from
            ''' Xdir and Ydir.
            ''' </summary>
            Public xDir As String
            Public yDir As String

            Friend Sub New(ByVal crdFrm As GlbBlk.CoordFrame)
                hidden = crdFrm.Hidden
                name = crdFrm.Name
                x = crdFrm.X
                xDir = crdFrm.Xdir
                y = crdFrm.Y
                yDir = crdFrm.Ydir
                z = crdFrm.Z
            End Sub

            Public Sub New()
            End Sub
        End Class

        Partial Public Class DBVia

        End Class


#End Region


    End Class
End Module
