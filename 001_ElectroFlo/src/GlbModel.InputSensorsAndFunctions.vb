' Writes the sensor-point and function sections of a solver input text to file number 2, which
' must already be open when these routines run. Input_Sensors first writes a sensor count and then
' one coordinate row per sensor for spatial points, block centres, link nodes and surface centres,
' each coordinate rounded and scaled by UnitChange. Input_Functions writes the function count,
' then for each function a parameter row through Input_Function_Parameters and a table of its
' property rows. getSolverTabFunDimFromGUIivs maps the independent-variable code into the Dim
' column. Input_Function_Prop_Header and Input_Function_Prop print the same table header and row
' layout that Input_Functions writes inline.
Option Strict On
Option Explicit On

Imports Microsoft.VisualBasic.FileSystem
Imports System.Math
Imports TVA.Shared.DateTime

Partial Module GlbModel

#Region "Model"
Partial Class Model

#Region "Input"

    ''' <summary>
    ''' The count written under [No of Points] has to equal the number of coordinate rows that
    ''' follow, so the counting filter and the printing filters must stay in step.
    ''' </summary>
    Private Sub Input_Sensors()

        Dim iCounter As Integer
        Dim nSensors As Integer
        Dim X_, Y_, Z_ As Double

        PrintLine(2, "==========================================================")

        PrintLine(2, "<< Sensor Points   >>")
        PrintLine(2)

        PrintLine(2, "[No of Points]")

        ' Spatial sensors and nodes are always counted, but blocks and surfaces are counted only
        ' when their Solid.Include flag is set. The block and surface print loops below skip on
        ' the same flag.
        nSensors = SensorSpatials.Count + SensorsNodes.Count
        For Each Block As GlbBlk.Block In SensorsBlkCenters
            If Block.Solid.Include Then
                nSensors = nSensors + 1
            End If
        Next
        For Each Surface As GlbSurface.Surface In SensorsSurfCenters
            If Surface.Block.Solid.Include Then
                nSensors = nSensors + 1
            End If
        Next
        PrintLine(2, nSensors)

        ' With zero sensors only the count 0 is written, with no column header.
        If nSensors > 0 Then
            PrintLine(2, _
                      "     XHst     ", SPC(2), "     YHst     ", SPC(2), _
                      "     ZHst     ", SPC(2), "     Name     ")

            PrintLine(2, _
                      "--------------", SPC(2), "--------------", SPC(2), _
                      "--------------", SPC(2), "--------------")

            For iCounter = 0 To SensorSpatials.Count - 1
                With SensorSpatials(iCounter)
                    X_ = .X1
                    Y_ = .Y1
                    Z_ = .Z1

                    ' Coordinates go through RoundToTolerance, then are multiplied by UnitChange
                    ' and formatted in scientific notation with eight decimals, so 0.5 prints as
                    ' 5.00000000e-01. Every sensor kind uses this same sequence.
                    RoundToTolerance(X_)
                    RoundToTolerance(Y_)
                    RoundToTolerance(Z_)

                    PrintLine(2, _
                              Format(X_ * UnitChange, "#.00000000e+00"), SPC(2), _
                              Format(Y_ * UnitChange, "#.00000000e+00"), SPC(2), _
                              Format(Z_ * UnitChange, "#.00000000e+00"), SPC(2), _
                              .Name)
                End With
            Next iCounter

            For Each Blocks As GlbBlk.Block In SensorsBlkCenters
                If Blocks.Solid.Include Then

                    ' A block sensor sits at the midpoint of the block's extent on each axis, so
                    ' X1 = 0 and X2 = 2 give X = 1.
                    X_ = (Blocks.X1 + Blocks.X2) / 2
                    Y_ = (Blocks.Y1 + Blocks.Y2) / 2
                    Z_ = (Blocks.Z1 + Blocks.Z2) / 2

                    RoundToTolerance(X_)
                    RoundToTolerance(Y_)
                    RoundToTolerance(Z_)

                    PrintLine(2, _
                              Format(X_ * UnitChange, "#.00000000e+00"), SPC(2), _
                              Format(Y_ * UnitChange, "#.00000000e+00"), SPC(2), _
                              Format(Z_ * UnitChange, "#.00000000e+00"), SPC(2), _
                              Blocks.ToString)
                End If
            Next

            For Each Node As GlbLink.Node In SensorsNodes
                X_ = Node.X
                Y_ = Node.Y
                Z_ = Node.Z

                RoundToTolerance(X_)
                RoundToTolerance(Y_)
                RoundToTolerance(Z_)

                PrintLine(2, _
                          Format(X_ * UnitChange, "#.00000000e+00"), SPC(2), _
                          Format(Y_ * UnitChange, "#.00000000e+00"), SPC(2), _
                          Format(Z_ * UnitChange, "#.00000000e+00"), SPC(2), _
                          Node.Name)
            Next Node

            ' For a surface sensor, the two in-plane coordinates are the face midpoints. The
            ' normal coordinate is the centre of the mesh cell next to the face: the mesh point
            ' nearest the face's key point is found, and its midpoint with the following point
            ' (low faces, 1) or the preceding point (high faces, 2) is used. For example, with
            ' x1fm = 0, 0.1, 0.2, 0.3 and a key point at 0.2, the index is 2, so an X1 face gives
            ' 0.25 and an X2 face gives 0.15.
            For Each Surface As GlbSurface.Surface In SensorsSurfCenters
                If Surface.Block.Solid.Include Then
                    Select Case Surface.Direction
                        Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                            Y_ = (Surface.Y1 + Surface.Y2) / 2
                            Z_ = (Surface.Z1 + Surface.Z2) / 2
                            Dim IdxLow As Integer
                            Dim idxLow2 As Integer
                            If Surface.Direction = GlbGeom.SurfDirEnum.X1 Then
                                IdxLow = Surface.Block.getX1KeyIndex
                            Else
                                IdxLow = Surface.Block.getX2KeyIndex
                            End If
                            ' The nearest-point index is searched over x1fm up to imax. The
                            ' neighbour used next must exist, which requires a low face not on the
                            ' last mesh point and a high face not on the first.
                            idxLow2 = GlbDefinition.User.getClosestMeshPtOfLocation(CMod.MeshProperties.KeyPntsX(IdxLow).XK, CMod.MeshProperties.x1fm, CMod.MeshProperties.imax)
                            If Surface.Direction = GlbGeom.SurfDirEnum.X2 Then
                                IdxLow = IdxLow - 1
                                X_ = (CMod.MeshProperties.x1fm(idxLow2) + CMod.MeshProperties.x1fm(idxLow2 - 1)) / 2.0#
                            Else
                                X_ = (CMod.MeshProperties.x1fm(idxLow2) + CMod.MeshProperties.x1fm(idxLow2 + 1)) / 2.0#
                            End If

                        ' Same scheme on the Y axis, using KeyPntsY, x2fm and jmax. The Y2 test
                        ' comes first here, but the branches pick the same key index as for X.
                        Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                            X_ = (Surface.X1 + Surface.X2) / 2
                            Z_ = (Surface.Z1 + Surface.Z2) / 2
                            Dim IdxLow As Integer
                            Dim idxLow2 As Integer
                            If Surface.Direction = GlbGeom.SurfDirEnum.Y2 Then
                                IdxLow = Surface.Block.getY2KeyIndex
                            Else
                                IdxLow = Surface.Block.getY1KeyIndex
                            End If
                            idxLow2 = GlbDefinition.User.getClosestMeshPtOfLocation(CMod.MeshProperties.KeyPntsY(IdxLow).XK, CMod.MeshProperties.x2fm, CMod.MeshProperties.jmax)
                            If Surface.Direction = GlbGeom.SurfDirEnum.Y2 Then
                                IdxLow = IdxLow - 1
                                Y_ = (CMod.MeshProperties.x2fm(idxLow2) + CMod.MeshProperties.x2fm(idxLow2 - 1)) / 2.0#
                            Else
                                Y_ = (CMod.MeshProperties.x2fm(idxLow2) + CMod.MeshProperties.x2fm(idxLow2 + 1)) / 2.0#
                            End If

                        ' Same scheme on the Z axis, using KeyPntsZ, x3fm and kmax.
                        Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                            X_ = (Surface.X1 + Surface.X2) / 2
                            Y_ = (Surface.Y1 + Surface.Y2) / 2
                            Dim IdxLow As Integer
                            Dim idxLow2 As Integer
                            If Surface.Direction = GlbGeom.SurfDirEnum.Z1 Then
                                IdxLow = Surface.Block.getZ1KeyIndex
                            Else
                                IdxLow = Surface.Block.getZ2KeyIndex
                            End If
                            idxLow2 = GlbDefinition.User.getClosestMeshPtOfLocation(CMod.MeshProperties.KeyPntsZ(IdxLow).XK, CMod.MeshProperties.x3fm, CMod.MeshProperties.kmax)
                            If Surface.Direction = GlbGeom.SurfDirEnum.Z2 Then
                                IdxLow = IdxLow - 1
                                Z_ = (CMod.MeshProperties.x3fm(idxLow2) + CMod.MeshProperties.x3fm(idxLow2 - 1)) / 2.0#
                            Else
                                Z_ = (CMod.MeshProperties.x3fm(idxLow2) + CMod.MeshProperties.x3fm(idxLow2 + 1)) / 2.0#
                            End If
                    End Select

                    RoundToTolerance(X_)
                    RoundToTolerance(Y_)
                    RoundToTolerance(Z_)

                    PrintLine(2, _
                              Format(X_ * UnitChange, "#.00000000e+00"), SPC(2), _
                              Format(Y_ * UnitChange, "#.00000000e+00"), SPC(2), _
                              Format(Z_ * UnitChange, "#.00000000e+00"), SPC(2), _
                              Surface.ToString)
                End If
            Next Surface

        End If
    End Sub

    ''' <summary>
    ''' Maps a pair of independent-variable codes to a single dimension code. When iv2 is 0 the
    ''' result is iv1 + 1, so 2 gives 3. Otherwise, iv1 = 0 with iv2 = 1 or 2 gives 12 or 13, iv1 =
    ''' 1 gives 23, and iv1 of 2 or more gives iv1 + 1. When iv1 = 0 and iv2 is above 2, no Return
    ''' runs and the function yields the Byte default 0. iv1 = 255 makes CByte overflow.
    ''' </summary>
    Private Function getSolverTabFunDimFromGUIivs(ByVal iv1 As Byte, ByVal iv2 As Byte) As Byte
        Select Case iv2
            Case 0
                Return CByte(iv1 + 1)
            Case Else
                Select Case iv1
                    Case 0
                        Select Case iv2
                            Case 1
                                Return 12
                            Case 2
                                Return 13
                        End Select
                    Case 1
                        Return 23
                    Case Else
                        Return CByte(iv1 + 1)
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Writes every function in list order; the count is written first so the reader knows how many
    ''' function blocks follow.
    ''' </summary>
    Private Sub Input_Functions()
        Dim iCounter As Integer

        PrintLine(2, "==========================================================")

        PrintLine(2, "<< Functions   >>")
        PrintLine(2)

        PrintLine(2, "[No of Functions]")

        If Functions.Count = 0 Then
            PrintLine(2, 0)
        Else
            PrintLine(2, Functions.Count)
        End If

        If Functions.Count > 0 Then
            For iCounter = 0 To Functions.Count - 1
                With Functions(iCounter)
                    ' TLow and THigh are copied into local Doubles before conversion to SI. The
                    ' conversion therefore acts on the copies, and the written values are in SI.
                    Dim tLow As Double = .TLow
                    Dim tHigh As Double = .THigh

                    GlbDefinition.User.Convert_Value_To_SI(tLow, GlbUnit.EnumUnit.Temperature)
                    GlbDefinition.User.Convert_Value_To_SI(tHigh, GlbUnit.EnumUnit.Temperature)

                    ' The function's reference location is scaled by UnitChange, like the sensor
                    ' coordinates.
                    Dim varValX As Double = .X * UnitChange
                    Dim varValY As Double = .Y * UnitChange
                    Dim varValZ As Double = .Z * UnitChange

                    ' The conversion pair defaults to identity (multiply by 1, add 0). It takes
                    ' the length unit's factors when the independent variable is X, Y or Z, and
                    ' the temperature unit's factors when it is Temp. It is written as the CnvMult
                    ' and CnvCnst columns.
                    Dim xModifierMult As Double = 1.0
                    Dim xModifierAdd As Double = 0.0
                    If .IndVar = GlbBC.VarFunct.FuncEnum.X OrElse _
                       .IndVar = GlbBC.VarFunct.FuncEnum.Y OrElse _
                       .IndVar = GlbBC.VarFunct.FuncEnum.Z Then
                        xModifierMult = CMod.LengthUnit.ConversionMult
                        xModifierAdd = CMod.LengthUnit.ConversionConst
                    ElseIf .IndVar = GlbBC.VarFunct.FuncEnum.Temp Then
                        xModifierMult = CMod.TemperatureUnit.ConversionMult
                        xModifierAdd = CMod.TemperatureUnit.ConversionConst
                    End If

                    ' ID is one-based from IndexOf, which returns the first matching entry, so it
                    ' equals iCounter + 1 unless the same object appears earlier in the list. Dim
                    ' comes from the mapping with iv2 fixed at 0, so it is IndVar + 1. Row is the
                    ' FunctProps count, which matches the number of property rows written below.
                    ' Type is also shifted up by one.
                    Input_Function_Parameters(Functions.IndexOf(Functions(iCounter)) + 1, _
                                              getSolverTabFunDimFromGUIivs(CByte(.IndVar), 0), _
                                              .FunctProps.Count, _
                                              .Periodic, _
                                              .Inverse, _
                                              CByte(.Type + 1), _
                                              .ThermOn, _
                                              tLow, _
                                              tHigh, _
                                              varValX, _
                                              varValY, _
                                              varValZ, _
                                              xModifierMult, _
                                              xModifierAdd)

                    ' This header and the dashed line match the output of
                    ' Input_Function_Prop_Header.
                    PrintLine(2, _
                              "     Val1     ", SPC(2), "     Val2     ", SPC(2), _
                              "       C0     ", SPC(2), "      C1      ", SPC(2), _
                              "     C2       ", SPC(2), "     C3       ", SPC(2), _
                              "     C4       ", SPC(2), "     IV0      ")

                    PrintLine(2, _
                              "--------------", SPC(2), "--------------", SPC(2), _
                              "--------------", SPC(2), "--------------", SPC(2), _
                              "--------------", SPC(2), "--------------", SPC(2), _
                              "--------------", SPC(2), "--------------")

                    Dim iv1 As Double, iv2 As Double
                    ' The coefficients are held as Single while the independent values stay
                    ' Double, matching the parameter types of Input_Function_Prop.
                    Dim c0 As Single, c1 As Single, c2 As Single, c3 As Single, c4 As Single
                    Dim iv0 As Double
                    ' One row per property, in list order; each row holds IV1, IV2, C0 to C4 and
                    ' IV0, all in scientific format.
                    For Each Function_ As GlbBC.FunctProp In .FunctProps
                        With Function_
                            iv1 = .IV1
                            iv2 = .IV2

                            iv0 = .IV0

                            c0 = .C0
                            c1 = .C1
                            c2 = .C2
                            c3 = .C3
                            c4 = .C4

                            PrintLine(2, _
                                      Format(iv1, "#.00000000e+00"), SPC(2), Format(iv2, "#.00000000e+00"), SPC(2), _
                                      Format(c0, "#.00000000e+00"), SPC(2), Format(c1, "#.00000000e+00"), SPC(2), _
                                      Format(c2, "#.00000000e+00"), SPC(2), Format(c3, "#.00000000e+00"), SPC(2), _
                                      Format(c4, "#.00000000e+00"), SPC(2), Format(iv0, "#.00000000e+00"))
                        End With
                    Next Function_
                End With
            Next iCounter
        End If
    End Sub

    ''' <summary>
    ''' Writes a column header, a dashed rule and one value row describing a function. Integer and
    ''' Byte fields are written as plain numbers; Doubles use the eight-decimal scientific format.
    ''' </summary>
    Private Sub Input_Function_Parameters(ByVal ID_ As Integer, ByVal Dim_ As Byte, ByVal Row_ As Integer, ByVal Peri_ As Byte, _
                                          ByVal Inv_ As Byte, ByVal Type_ As Byte, ByVal SThr_ As Byte, _
                                          ByVal TLow_ As Double, ByVal THigh_ As Double, ByVal X_ As Double, ByVal Y_ As Double, ByVal Z_ As Double, _
                                          ByVal cnvMult_ As Double, ByVal cnvCnst_ As Double)

        PrintLine(2, _
                  "ID ", SPC(2), "Dim", SPC(2), "Row", SPC(2), _
                  "Peri", SPC(2), "Inv ", SPC(2), "Type", SPC(2), _
                  "SThr", SPC(2), "      TLow    ", SPC(2), "      THi     ", SPC(2), _
                  "      X       ", SPC(2), "      Y       ", SPC(2), "      Z       ", SPC(2), _
                  "    CnvMult   ", SPC(2), "    CnvCnst   ")

        PrintLine(2, _
                  "---", SPC(2), "---", SPC(2), "---", SPC(2), "----", SPC(2), "----", SPC(2), _
                  "----", SPC(2), "----", SPC(2), "--------------", SPC(2), "--------------", SPC(2), _
                  "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), _
                  "--------------", SPC(2), "--------------")

        ' Row, Inv, Type and SThr are followed by three spaces instead of two so that the narrow
        ' values stay under their header columns.
        PrintLine(2, _
                  ID_, SPC(2), Dim_, SPC(2), Row_, SPC(3), Peri_, SPC(2), Inv_, SPC(3), _
                  Type_, SPC(3), SThr_, SPC(3), Format(TLow_, "#.00000000e+00"), SPC(2), Format(THigh_, "#.00000000e+00"), SPC(2), _
                  Format(X_, "#.00000000e+00"), SPC(2), Format(Y_, "#.00000000e+00"), SPC(2), Format(Z_, "#.00000000e+00"), SPC(2), _
                  Format(cnvMult_, "#.00000000e+00"), SPC(2), Format(cnvCnst_, "#.00000000e+00"))


    End Sub

    ''' <summary>
    ''' Prints the column header and dashed rule for a property table, in the same column order
    ''' Input_Function_Prop uses.
    ''' </summary>
    Private Sub Input_Function_Prop_Header()
        PrintLine(2, _
                  "     Val1     ", SPC(2), "     Val2     ", SPC(2), _
                  "       C0     ", SPC(2), "      C1      ", SPC(2), _
                  "     C2       ", SPC(2), "     C3       ", SPC(2), _
                  "     C4       ", SPC(2), "     IV0      ")

        PrintLine(2, _
                  "--------------", SPC(2), "--------------", SPC(2), _
                  "--------------", SPC(2), "--------------", SPC(2), _
                  "--------------", SPC(2), "--------------", SPC(2), _
                  "--------------", SPC(2), "--------------")
    End Sub

    ''' <summary>
    ''' Writes one property row: the two independent values, the five coefficients and IV0, each in
    ''' eight-decimal scientific format separated by two spaces.
    ''' </summary>
    Private Sub Input_Function_Prop(ByVal iv1_ As Double, ByVal iv2_ As Double, ByVal c0_ As Single, ByVal c1_ As Single, _
                                    ByVal c2_ As Single, ByVal c3_ As Single, ByVal c4_ As Single, ByVal iv0_ As Double)

        PrintLine(2, _
                  Format(iv1_, "#.00000000e+00"), SPC(2), Format(iv2_, "#.00000000e+00"), SPC(2), _
                  Format(c0_, "#.00000000e+00"), SPC(2), Format(c1_, "#.00000000e+00"), SPC(2), _
                  Format(c2_, "#.00000000e+00"), SPC(2), Format(c3_, "#.00000000e+00"), SPC(2), _
                  Format(c4_, "#.00000000e+00"), SPC(2), Format(iv0_, "#.00000000e+00"))

    End Sub

#End Region

End Class
#End Region

End Module
