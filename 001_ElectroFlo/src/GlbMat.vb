' Holds the program-wide library of solid materials and fluids, the classes that describe them,
' and the command methods that create, modify and delete them. Material commands take every value
' as text, validate it with check_parameters, and parse a bracketed row string into TempDepProp
' rows. Depending on the perm argument, they then write to the model list
' GlbModelE.EMod.Materials_Model, to the library list Materials, or to both. Library changes are
' persisted through GlbXML.SaveGlobalsXML, and most commands echo themselves through PrintCmd and
' PrintComment. Property lookups return the first row's value below the first tabulated
' temperature and the last row's value above the last, and interpolate linearly in between. Slot 0
' of the model material list is treated as the fluid material.
Imports ElectroFlo.GlbUnitE

Module GlbMat
#Region " Variables "

    ''' <summary>
    ''' Library of permanent materials. create_material and modify_model_material put copies into it
    ''' rather than the model's own objects, so a library entry and a model material never share an
    ''' instance or a property list.
    ''' </summary>
    Public Materials As New List(Of MaterialE) ' List of Materials
    ''' <summary>
    ''' Fluid library. create_fluid appends the FluidE instance itself, after checking that no
    ''' existing name matches ignoring case.
    ''' </summary>
    Public Fluids As New List(Of FluidE) ' List of Fluids

    Public NewMat As Byte '0 = add new material, 1 = change global (this file) Materials collection

#Region "Temperature Dependent Properties"
    ''' <summary>
    ''' One row of a material's property table, with temperature stored as Single and the other
    ''' properties as Double. The interpolation methods read these rows in list order and expect
    ''' Temp to rise from row to row.
    ''' </summary>
    <Serializable()> Public Class TempDepProp
        Public Temp As Single
        Public Cp As Double
        Public Kx As Double
        Public Ky As Double
        Public Kz As Double
    End Class

#End Region

#End Region

#Region "Material Class"
    ''' <summary>
    ''' A complete definition of a material or fluid is:
    '''      Temp   Cp   Kx   Ky   Kz   (units are SI: Kelvin, Joule/kg K, Watts/m K)
    '''      T1   uDp1   Kx1  Ky1  Kz1
    '''      T2   uDp2   Kx2  Ky2  Kz2
    '''      T3   uDp3   Kx3  Ky3  Kz3
    '''      ....               
    ''' Note that Kx, Ky and Kz are not supported by the FEM runs so if
    ''' you plan to run the model you should always set them all equal to Kx.
    ''' </summary>
    Private nextColorIndex_ As Integer = 38

    ''' <summary>
    ''' Reading this property changes state. Every Get hands out a colour and advances
    ''' nextColorIndex_, so two reads give two different colours. create_material reads it only when
    ''' no colour name is supplied.
    ''' </summary>
    Public ReadOnly Property NextMatColor() As Color
        Get
            ' set the default color
            Dim cnext As Color = Color.FromKnownColor(CType(nextColorIndex_, KnownColor))
            ' Indexes whose KnownColor is rejected by GlbAssembly.IsBadColor are skipped. The wrap
            ' check below runs only after a colour has been picked, not inside this loop.
            Do While GlbAssembly.IsBadColor(cnext)
                nextColorIndex_ = nextColorIndex_ + 1
                cnext = Color.FromKnownColor(CType(nextColorIndex_, KnownColor))
            Loop
            nextColorIndex_ = nextColorIndex_ + 1
            ' Wraps the cycle. After the colour at index 167 is returned, the index becomes 168
            ' and is reset to 28, so the next read starts from 28 rather than from the initial 38.
            If nextColorIndex_ > 167 Then nextColorIndex_ = 28
            Return cnext
        End Get
    End Property

    ''' <summary>
    ''' A solid material. Its thermal properties live in TempDepProps, and its density, electrical
    ''' and radiation properties are scalar fields. The same class carries the command methods that
    ''' operate on the model and library lists.
    ''' </summary>
    <Serializable()> Public Class MaterialE

        Public Name As String = ""
        ''' <summary>
        ''' In the command methods, a value of 1 stores separate Kx, Ky and Kz columns. Any other
        ''' value is stored as 0, and Kx is copied into Ky and Kz.
        ''' </summary>
        Public SWorth As Byte = 0 '-1 uses default.txt file, or tempdep model listed below, another non-zero positive number uses the properties of a different material.
        ''' <summary>
        ''' In the command methods, a value of 1 selects the branch that loads every parsed row. Any
        ''' other value is stored as 0 and loads only the first row.
        ''' </summary>
        Public SWTmp As Byte = 0 '0 = constant properties, >0 = tempdependent properties
        Public TempDepProps As New List(Of TempDepProp)
        Public Rho As Double = 0 ' density (kg/m^3)
        ''' <summary>
        ''' The default of 1e12 ohm*m lies far above the 10000 threshold in IsElecConductor, so a
        ''' material whose resistivity is never set counts as a non-conductor.
        ''' </summary>
        Public ElecRho As Double = 10 ^ 12 ' electrical resistivity (ohm*m)
        Public Alpha As Double = 0 'Temperature coefficient of electrical resistivity (ohm/Kelvin)
        Public Tref As Double = 0   ' Reference temperature for electrical resistivity (Kelvin)
        Public Comment As String = ""
        ''' <summary>
        ''' Kept private so that outside changes go through SetColor, which also repaints the solids
        ''' drawn with this material.
        ''' </summary>
        Private _Color As Color = GlbDrawE.DefaultColor
        Public Emissivity As Single

        Public blnNameChanged As Boolean = False

        Public Function Color() As Color
            Return Me._Color
        End Function

        ''' <summary>
        ''' Does nothing when the colour is unchanged. Otherwise it stores the colour and, only when
        ''' the display colours by material, recolours every component of each included solid that
        ''' uses this material, both in its stored colour and in the 3D window.
        ''' </summary>
        Public Sub SetColor(ByVal col As Color)
            If Me._Color <> col Then
                Me._Color = col
                If GlbDrawE.Color_Type = formColor.ColorByEnum.Material Then
                    For Each s As GlbGeom.Solid In GlbModelE.EMod.Solids_Dict.Values
                        ' Matching is by reference, so a solid holding a different MaterialE with
                        ' the same name is not recoloured.
                        If s.Include AndAlso s.mat Is Me Then
                            For Each b In s.Components.Values
                                b.SetColor()
                                b.ColorIn3DWin()
                            Next
                        End If
                    Next
                End If
            End If
        End Sub

        Public Function IsElecConductor() As Boolean
            ' A resistivity below 10000 ohm*m counts as a conductor. For example, 1.7e-8 gives
            ' True, while 10000 itself or the default 1e12 gives False.
            If Me.ElecRho < 10000 Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Copies material from one material object to another.
        ''' </summary>
        ''' <param name="mat">The material object whose properties will be copied. Those properties are left unchanged.</param>
        ''' <remarks>The properties of Mat will be made the same as the current material.</remarks>
        Private Sub Copy(mat As MaterialE)
            ' Overwrites this object with mat's values. Me is the target and mat is read only.
            ' create_material and modify_model_material use it to push values into an existing
            ' library entry without changing that entry's identity.
            Me.Name = mat.Name
            Me.SWorth = mat.SWorth
            Me.SWTmp = mat.SWTmp
            ' The existing list object is emptied and refilled in place, so anything else holding
            ' a reference to this list sees the new rows. CopyConstruct swaps in a new list
            ' instead.
            Me.TempDepProps.Clear()
            For i = 0 To mat.TempDepProps.Count - 1
                ' Each row is a new TempDepProp, so later edits to one material's rows never reach
                ' the other material.
                Dim tdp As New TempDepProp
                tdp.Temp = mat.TempDepProps(i).Temp
                tdp.Cp = mat.TempDepProps(i).Cp
                tdp.Kx = mat.TempDepProps(i).Kx
                tdp.Ky = mat.TempDepProps(i).Ky
                tdp.Kz = mat.TempDepProps(i).Kz
                Me.TempDepProps.Add(tdp)
            Next
            Me.Rho = mat.Rho
            Me.ElecRho = mat.ElecRho
            Me.Alpha = mat.Alpha
            Me.Tref = mat.Tref
            Me.Comment = mat.Comment
            ' The colour is assigned to the field directly instead of through SetColor, so no
            ' solids are repainted during a copy.
            Me._Color = mat.Color
            Me.Emissivity = mat.Emissivity
        End Sub

        ''' <summary>
        ''' Copies material from one material object to another.
        ''' </summary>
        ''' <param name="mat">The material object whose properties will be copied.</param>
        ''' <remarks>The properties of this material will be made the same as mat.</remarks>
        Public Sub CopyConstruct(mat As MaterialE)
            Me.Name = mat.Name
            Me.SWorth = mat.SWorth
            Me.SWTmp = mat.SWTmp
            ' Unlike Copy, a fresh list replaces the old one. Any list reference this object held
            ' before is left untouched and detached. MatGlb2Mod relies on this to build an
            ' independent model material from a library entry.
            Me.TempDepProps = New List(Of TempDepProp)
            For i = 0 To mat.TempDepProps.Count - 1
                Dim tdp As New TempDepProp
                tdp.Temp = mat.TempDepProps(i).Temp
                tdp.Cp = mat.TempDepProps(i).Cp
                tdp.Kx = mat.TempDepProps(i).Kx
                tdp.Ky = mat.TempDepProps(i).Ky
                tdp.Kz = mat.TempDepProps(i).Kz
                Me.TempDepProps.Add(tdp)
            Next
            Me.Rho = mat.Rho
            Me.ElecRho = mat.ElecRho
            Me.Alpha = mat.Alpha
            Me.Tref = mat.Tref
            Me.Comment = mat.Comment
            Me._Color = mat.Color
            Me.Emissivity = mat.Emissivity
        End Sub
 

        ''' <summary>
        ''' Returns whether this material has the same non-tempdepent properties as those that are passed in.
        ''' </summary>
        Public Function HasSameNonTDProperties(ByVal SWorth_ As Byte, ByVal SWTmp_ As Byte, ByVal rho_ As Double, ByVal elecRho_ As Double, ByVal alpha_ As Double, ByVal tref_ As Double, ByVal Emissivity_ As Double) As Boolean
            ' One absolute tolerance is shared by every field. The byte switches are compared
            ' through the same helper as the doubles, and Emissivity is widened from Single to
            ' Double for the comparison.
            Dim enoughTol = 0.00001
            ' Each pair goes to GlbDefinition.User.isAtLeastAsBigAsTolerance. The first pair for
            ' which the helper returns True makes the whole result False, and the table rows are
            ' never compared.
            If GlbDefinition.User.isAtLeastAsBigAsTolerance(Me.SWorth, SWorth_, enoughTol) Then Return False
            If GlbDefinition.User.isAtLeastAsBigAsTolerance(Me.SWTmp, SWTmp_, enoughTol) Then Return False
            If GlbDefinition.User.isAtLeastAsBigAsTolerance(Me.Rho, rho_, enoughTol) Then Return False
            If GlbDefinition.User.isAtLeastAsBigAsTolerance(Me.ElecRho, elecRho_, enoughTol) Then Return False
            If GlbDefinition.User.isAtLeastAsBigAsTolerance(Me.Alpha, alpha_, enoughTol) Then Return False
            If GlbDefinition.User.isAtLeastAsBigAsTolerance(Me.Tref, tref_, enoughTol) Then Return False
            If GlbDefinition.User.isAtLeastAsBigAsTolerance(Me.Emissivity, Emissivity_, enoughTol) Then Return False
            Return True
        End Function


        Public Function SpecificHeatAtTemperature(temp As Single) As Single
            ' Reading row 0 means an empty TempDepProps list raises an out-of-range exception. A
            ' temperature below the first row returns that row's Cp unchanged, without
            ' extrapolation.
            If temp < Me.TempDepProps(0).Temp Then
                Return CSng(Me.TempDepProps(0).Cp)
            End If
            ' Scans for the first row whose Temp lies strictly above the requested temperature.
            ' The row before it is the lower bracket. With a single row, the loop never runs and
            ' the final line returns that row.
            For i = 1 To Me.TempDepProps.Count - 1
                Dim Mtdp As TempDepProp = Me.TempDepProps(i)
                Dim Ltdp As TempDepProp = Me.TempDepProps(i - 1)
                If temp < Mtdp.Temp Then
                    If temp = Ltdp.Temp Then
                        Return CSng(Ltdp.Cp)
                    Else
                        Dim interpVal As Single = CSng(Ltdp.Cp)
                        Dim upperVal As Single = CSng(Mtdp.Cp)
                        ' Linear interpolation between the bracketing rows, for example rows (300
                        ' K, 500) and (400 K, 700) at 350 K: ((400-350)*500 +
                        ' (350-300)*700)/(400-300) = 600. The result passes through a string
                        ' before becoming Single.
                        Return CSng(CStr((((Mtdp.Temp - temp) * interpVal) _
                               + ((temp - Ltdp.Temp) * upperVal)) / _
                               (Mtdp.Temp - Ltdp.Temp)))
                    End If
                End If
            Next
            ' Reached when the temperature is at or above the last row's Temp. The last row's Cp
            ' is returned as a constant.
            Return CSng(Me.TempDepProps(Me.TempDepProps.Count - 1).Cp)
        End Function

        Public Function ElectricalResistivityAtTemperature(temp As Single) As Single
            ' With a zero coefficient, the stored resistivity is returned as is and Tref plays no
            ' part.
            If Me.Alpha = 0 Then Return CSng(Me.ElecRho)
            ' Linear model rho(T) = ElecRho*(1 + Alpha*(T - Tref)). For example, ElecRho 2e-8,
            ' Alpha 0.004, Tref 293 and temp 343 give 2e-8*(1+0.004*50) = 2.4e-8.
            Return CSng(Me.ElecRho * _
                               (1.0 + Me.Alpha * (temp - Me.Tref)))
        End Function

        Public Function ConductivityAtTemperature(temp As Single, plndir As GlbGeom.PlnDirEnum) As Single
            ' Ltdp is set only when the answer is a whole row: a clamp below the first row, an
            ' exact hit on a lower bracket, or a clamp above the last row. The interpolation case
            ' returns from inside the loop instead.
            Dim Ltdp As TempDepProp = Nothing
            If temp < Me.TempDepProps(0).Temp Then
                Ltdp = Me.TempDepProps(0)
            Else
                For i = 1 To Me.TempDepProps.Count - 1
                    Dim Mtdp As TempDepProp = Me.TempDepProps(i)
                    Dim lowerTdp As TempDepProp = Me.TempDepProps(i - 1)
                    If temp < Mtdp.Temp Then
                        If temp = lowerTdp.Temp Then
                            Ltdp = lowerTdp
                            Exit For
                        Else
                            Dim interpVal As Single = 0
                            Dim upperVal As Single = 0
                            ' The negative and positive faces of an axis share one conductivity
                            ' column. For any plndir value outside the six listed, both values
                            ' stay 0 and the interpolation yields 0.
                            Select Case plndir
                                Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                                    interpVal = CSng(lowerTdp.Kx)
                                    upperVal = CSng(Mtdp.Kx)
                                Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                                    interpVal = CSng(lowerTdp.Ky)
                                    upperVal = CSng(Mtdp.Ky)
                                Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                                    interpVal = CSng(lowerTdp.Kz)
                                    upperVal = CSng(Mtdp.Kz)
                            End Select
                            Return CSng(CStr((((Mtdp.Temp - temp) * interpVal) _
                                   + ((temp - lowerTdp.Temp) * upperVal)) / _
                                   (Mtdp.Temp - lowerTdp.Temp)))
                        End If
                    End If
                Next
                ' No bracket was found, so the temperature is at or above the last row and that
                ' row's values are used.
                If Ltdp Is Nothing Then Ltdp = Me.TempDepProps(Me.TempDepProps.Count - 1)
            End If
            ' Picks the axis column from the chosen row. A plndir value outside the six cases
            ' matches no branch, so the function returns 0.
            Select Case plndir
                Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                    Return CSng(Ltdp.Kx)
                Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                    Return CSng(Ltdp.Ky)
                Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                    Return CSng(Ltdp.Kz)
            End Select
        End Function


        Public Function create_material(ByVal name As String, ByVal SWorthStr As String, ByVal SWTmpStr As String, ByVal rhoStr As String, ByVal elecRhoStr As String, ByVal alphaStr As String, ByVal trefStr As String, ByVal comment As String, ByVal permStr As String, ByVal TDPstr As String, ByVal ColorName As String, ByVal EmissivityStr As String, Optional ByVal DontAddToList As Boolean = False) As Byte
            ' A material named fluid in any letter case is skipped: the method returns 0 without
            ' building, storing or echoing anything.
            If name.ToLower = "fluid" Then
                Return 0
            End If

            Dim SWorth As Byte = 0
            Dim SWTmp As Byte = 0
            Dim rho As Double = 0
            Dim elecRho As Double = 0
            Dim alpha As Double = 0
            Dim tref As Double = 0
            Dim perm As Byte = 0
            Dim TDPs(,) As String
            Dim Errwhere As String = "Invalid parameter value "
            ' A failed text check is raised as an exception. The later checks on table columns
            ' report through a message box and a return value of 1 instead.
            Dim strCheck As String = check_parameters(name, SWorthStr, SWTmpStr, rhoStr, elecRhoStr, alphaStr, trefStr, comment, permStr, TDPstr)
            If strCheck <> "" Then
                Throw New Exception(strCheck)
            End If

            ' Names must be unique in the model list, ignoring case, unless the caller asked not
            ' to add this object to the model list.
            If Not DontAddToList Then
                For i = 0 To GlbModelE.EMod.Materials_Model.Count - 1
                    If GlbModelE.EMod.Materials_Model(i).Name.ToLower = name.ToLower Then
                        Throw New ArgumentException("Name already used")
                    End If
                Next
            End If

            ' check_parameters only confirms that these strings are numeric. A value such as 300
            ' passes that check but overflows this Byte conversion and throws.
            SWorth = CType(SWorthStr, Byte)
            SWTmp = CType(SWTmpStr, Byte)
            ' Density is optional here. check_parameters demands it only for transient models or
            ' when permStr is exactly "2", and otherwise an empty string leaves rho at 0.
            If rhoStr <> "" Then rho = CType(rhoStr, Double) ' density (kg/m^3)
            elecRho = CType(elecRhoStr, Double) ' electrical resistivity (ohm*m)
            alpha = CType(alphaStr, Double) 'Temperature coefficient of electrical resistivity (ohm/Kelvin)
            tref = CType(trefStr, Double)   ' Reference temperature for electrical resistivity (Kelvin)
            perm = CType(permStr, Byte)
            ' Expects rows written as [T Cp Kx Ky Kz] back to back. For example, "[300 500 10 10
            ' 10][400 700 12 12 12]" loses its final ], splits on ] into two pieces, and each
            ' piece loses its leading [. An empty string makes Remove throw.
            Dim TDP As String() = TDPstr.Remove(TDPstr.Length - 1).Split(CType("]", Char))
            ReDim TDPs(TDP.Length - 1, 4)
            For i = 0 To TDP.Length - 1
                ' Only one character is stripped from each row, so anything between rows, even a
                ' space after ], stays inside the first field and breaks its numeric conversion
                ' later.
                TDP(i) = TDP(i).Remove(0, 1)
                ' Every row must split on single spaces into at least five items, or the indexing
                ' below throws. Two adjacent spaces produce an empty item, which then shifts the
                ' columns.
                Dim TDPitem As String() = TDP(i).Split(CType(" ", Char))
                TDPs(i, 0) = TDPitem(0)
                TDPs(i, 1) = TDPitem(1)
                TDPs(i, 2) = TDPitem(2)
                TDPs(i, 3) = TDPitem(3)
                TDPs(i, 4) = TDPitem(4)
            Next
            Me.Name = name
            ' A switch value of 1 replaces the whole table with every parsed row. Every column is
            ' converted without a prior IsNumeric check, so a bad entry throws here.
            If SWTmp = 1 Then
                ' Constant Properties
                Me.SWTmp = 1
                Me.Rho = rho
                If SWorth = 1 Then
                    ' Orthotropic Constant Properties
                    Me.SWorth = 1
                    Me.TempDepProps.Clear()
                    For i = 0 To TDP.Length - 1
                        Dim tdp1 As New TempDepProp
                        tdp1.Temp = CType(TDPs(i, 0), Single)
                        tdp1.Cp = CType(TDPs(i, 1), Double)
                        tdp1.Kx = CType(TDPs(i, 2), Double)
                        tdp1.Ky = CType(TDPs(i, 3), Double)
                        tdp1.Kz = CType(TDPs(i, 4), Double)
                        Me.TempDepProps.Add(tdp1)
                    Next
                Else
                    ' Isotropic Constant Properties
                    Me.SWorth = 0
                    Me.TempDepProps.Clear()
                    For i = 0 To TDP.Length - 1
                        Dim tdp1 As New TempDepProp
                        tdp1.Temp = CType(TDPs(i, 0), Single)
                        tdp1.Cp = CType(TDPs(i, 1), Double)
                        tdp1.Kx = CType(TDPs(i, 2), Double)
                        ' Isotropic case: the Kx column fills all three directions, and columns 3
                        ' and 4 are ignored even when present.
                        tdp1.Ky = CType(TDPs(i, 2), Double)
                        tdp1.Kz = CType(TDPs(i, 2), Double)
                        Me.TempDepProps.Add(tdp1)
                    Next
                End If
            Else
                ' Temperature Dependent Properties
                Me.SWTmp = 0
                ' Any switch value other than 1 lands here. Only the first parsed row is used, and
                ' it is appended to TempDepProps without clearing rows the object already holds.
                Me.Rho = rho

                ' Set the first row of tempdep properties
                Dim Mtdp As New TempDepProp
                ' These checks fail softly with a message box and a return value of 1. Name, SWTmp
                ' and Rho are already assigned on this object at that point, and it is not added
                ' to any list.
                If Not IsNumeric(TDPs(0, 0)) Then
                    MsgBox(Errwhere & "TDPs(0,0)")
                    Return 1
                End If
                ' Transient models, or perm 2, require a numeric Cp in column 1. Otherwise only
                ' column 2, Kx, is checked.
                If GlbModelE.EMod.ModelVars.swTransient Or perm = 2 Then
                    If Not IsNumeric(TDPs(0, 1)) Then
                        MsgBox(Errwhere & "Cp")
                        Return 1
                    End If
                Else
                    If Not IsNumeric(TDPs(0, 2)) Then
                        MsgBox(Errwhere & "TDPs(0,2)")
                        Return 1
                    End If
                End If
                Mtdp.Temp = CType(TDPs(0, 0), Single)
                ' An empty Cp leaves it at 0. Kx is converted whether or not it was checked, so a
                ' non-numeric Kx in a transient model throws here.
                If TDPs(0, 1) <> "" Then Mtdp.Cp = CType(TDPs(0, 1), Double)
                Mtdp.Kx = CType(TDPs(0, 2), Double)
                If SWorth = 1 Then
                    ' Orthotropic Temp Dependent Properties
                    Me.SWorth = 1
                    If Not IsNumeric(TDPs(0, 3)) Then
                        MsgBox(Errwhere & "TDPs(0,3)")
                        Return 1
                    End If
                    If Not IsNumeric(TDPs(0, 4)) Then
                        MsgBox(Errwhere & "TDPs(0,4)")
                        Return 1
                    End If
                    Mtdp.Ky = CType(TDPs(0, 3), Double)
                    Mtdp.Kz = CType(TDPs(0, 4), Double)
                Else
                    ' Isotropic Temp Dependent Properties
                    Me.SWorth = 0
                    Mtdp.Ky = CType(TDPs(0, 2), Double)
                    Mtdp.Kz = CType(TDPs(0, 2), Double)
                End If
                Me.TempDepProps.Add(Mtdp)
            End If
            Me.ElecRho = elecRho
            Me.Alpha = alpha
            Me.Tref = tref
            ' A colour name or ARGB string is resolved by the helper. An empty name takes the next
            ' automatic colour, which advances the shared colour counter.
            If ColorName <> "" Then
                Me._Color = GlbDefinition.User.getColorFromNameOrARGB(ColorName)
            Else
                Me._Color = NextMatColor
            End If
            ' Emissivity is not covered by check_parameters, so a non-numeric string throws here,
            ' after the object has already been filled in.
            Me.Emissivity = CSng(CType(EmissivityStr, Double))
            ' perm 1 or 2 writes to the library. At the label below, perm 0 or 2 adds to the model
            ' list. So 0 means model only, 1 means library only, 2 means both, and any other value
            ' means neither.
            If perm = 2 Or perm = 1 Then
                'Save into blm file
                Dim mat As MaterialE
                For i = 0 To Materials.Count - 1
                    If Materials(i).Name.ToLower = name.ToLower Then
                        ' Declining the replacement adds this object to the model list and returns
                        ' at once. This happens for perm 1 too, and even when DontAddToList is
                        ' set, and no command echo is printed.
                        If GlbDefinition.User.PrintWarn("Name already used. Would you like to replace Global Material " & name, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                            GlbModelE.EMod.Materials_Model.Add(Me)
                            Return 0
                        Else
                            ' Accepting overwrites the existing library object in place through
                            ' Copy, so its identity in Materials is kept. The assignment back into
                            ' the list stores the same reference.
                            mat = Materials(i)
                            mat.Copy(Me)
                            Materials(i) = mat
                            GlbXML.SaveGlobalsXML()
                        End If
                        ' Jumps past the new-entry code and the combo refresh, because the library
                        ' already holds an entry with this name.
                        GoTo endmaterially
                    End If
                Next i

                ' A new name gets a separate copy in the library, so later edits to this model
                ' material do not change the library entry.
                mat = New MaterialE
                mat.Copy(Me)
                Materials.Add(mat)

                ' The material form's combo box is rebuilt from the library names, in list order,
                ' only when that form exists.
                If GlbFormDeclaration.frmMat IsNot Nothing Then
                    GlbFormDeclaration.frmMat.Cbomat.Items.Clear()
                    For I = 0 To Materials.Count - 1
                        mat = Materials(I)
                        GlbFormDeclaration.frmMat.Cbomat.Items.Add(mat.Name)
                    Next
                End If
                GlbXML.SaveGlobalsXML()
            End If
endmaterially:
            ' When DontAddToList is set, the object is not added to the model list and no command
            ' is echoed. The caller receives only the filled-in object.
            If Not DontAddToList Then
                If perm = 0 Or perm = 2 Then GlbModelE.EMod.Materials_Model.Add(Me)
                ' The command is echoed with the original text arguments, so it can be replayed as
                ' entered.
                GlbDefinition.User.PrintCmd("material.create_material(" & name & ", " & SWorthStr & ", " & SWTmpStr & ", " & rhoStr & ", " & elecRhoStr & ", " & alphaStr & ", " & trefStr & ", " & comment & ", " & permStr & ", " & TDPstr & ", " & ColorName & ", " & EmissivityStr & ")", True)
                GlbDefinition.User.PrintComment("Material < " & name & " > created successfully", False)
            End If

            Return 0

        End Function
        ''' <summary>
        ''' Parses the same text arguments as create_material, then routes the change to the library
        ''' or to the model material named name, optionally renaming it to newname.
        ''' </summary>
        Public Sub modify_material(ByVal name As String, ByVal newname As String, ByVal SWorthStr As String, ByVal SWTmpStr As String, ByVal rhoStr As String, ByVal elecRhoStr As String, ByVal alphaStr As String, ByVal trefStr As String, ByVal comment As String, ByVal permStr As String, ByVal TDPstr As String, ByVal ColorName As String, ByVal EmissivityStr As String)
            Dim SWorth As Byte = 0
            Dim SWTmp As Byte = 0
            Dim rho As Double = 0
            Dim elecRho As Double = 0
            Dim alpha As Double = 0
            Dim tref As Double = 0
            Dim perm As Byte = 0
            Dim TDPs(,) As String
            ' Validation runs on the old name. newname is not checked here and is only compared
            ' for clashes in the library path.
            Dim strCheck As String = check_parameters(name, SWorthStr, SWTmpStr, rhoStr, elecRhoStr, alphaStr, trefStr, comment, permStr, TDPstr)
            If strCheck <> "" Then Throw New Exception(strCheck)
            SWorth = CType(SWorthStr, Byte)
            SWTmp = CType(SWTmpStr, Byte)
            If rhoStr <> "" Then rho = CType(rhoStr, Double) ' density (kg/m^3)
            elecRho = CType(elecRhoStr, Double) ' electrical resistivity (ohm*m)
            alpha = CType(alphaStr, Double) 'Temperature coefficient of electrical resistivity (ohm/Kelvin)
            tref = CType(trefStr, Double)   ' Reference temperature for electrical resistivity (Kelvin)
            perm = CType(permStr, Byte)
            Dim TDP As String() = TDPstr.Remove(TDPstr.Length - 1).Split(CType("]", Char))
            ReDim TDPs(TDP.Length - 1, 4)
            For i = 0 To TDP.Length - 1
                TDP(i) = TDP(i).Remove(0, 1)
                Dim TDPitem As String() = TDP(i).Split(CType(" ", Char))
                TDPs(i, 0) = TDPitem(0)
                TDPs(i, 1) = TDPitem(1)
                TDPs(i, 2) = TDPitem(2)
                TDPs(i, 3) = TDPitem(3)
                TDPs(i, 4) = TDPitem(4)
            Next
            ' perm 1 edits only the library entry. Every other value edits the model material, and
            ' perm 2 additionally updates the library from it.
            If perm = 1 Then
                modify_global_material(name, newname, SWorth, SWTmp, rho, elecRho, alpha, tref, comment, perm, TDPs, ColorName, EmissivityStr)
            Else
                modify_model_material(name, newname, SWorth, SWTmp, rho, elecRho, alpha, tref, comment, perm, TDPs, ColorName, EmissivityStr)
            End If
            GlbDefinition.User.PrintCmd("material.modify_material(" & name & ", " & newname & ", " & SWorthStr & ", " & SWTmpStr & ", " & rhoStr & ", " & elecRhoStr & ", " & alphaStr & ", " & trefStr & ", " & comment & ", " & permStr & ", " & TDPstr & ", " & ColorName & ", " & EmissivityStr & ")", True)
            GlbDefinition.User.PrintComment("Material < " & name & " > modified successfully", False)
        End Sub
        ''' <summary>
        ''' Edits the library entry whose name matches name, ignoring case, and saves the library.
        ''' Unlike the model path, emissivity is set directly, with no cascade to radiation boundary
        ''' conditions.
        ''' </summary>
        Private Sub modify_global_material(ByVal name As String, ByVal newname As String, ByVal SWorth As Byte, ByVal SWTmp As Byte, ByVal rho As Double, ByVal elecRho As Double, ByVal alpha As Double, ByVal tref As Double, ByVal comment As String, ByVal perm As Byte, ByVal TDPs(,) As String, ByVal ColorName As String, ByVal EmissivityStr As String)
            ' saves material in blm file
            Dim Errwhere As String = "Invalid parameter value "
            Dim myMat As MaterialE = Nothing
            ' An empty library is rejected up front, because the lookup loop below only throws
            ' once it reaches the last index.
            If Materials.Count = 0 Then Throw New Exception("No Permanent Materials Exist.")
            Dim i As Integer = 0
            ' The not-found exception is raised when the last index fails to match. A match ends
            ' the loop early with myMat set.
            For i = 0 To Materials.Count - 1
                If Materials(i).Name.ToLower = name.ToLower Then
                    myMat = Materials(i)
                    Exit For
                ElseIf i = Materials.Count - 1 Then
                    Throw New Exception("Material < " & name & " > does not exist")
                End If
            Next
            ' The clash check runs only when the names differ case-sensitively, but it compares
            ' ignoring case. Renaming Cu to CU therefore finds the entry itself and throws.
            If name <> newname Then
                For i = 0 To Materials.Count - 1
                    If Materials(i).Name.ToLower = newname.ToLower Then
                        Throw New Exception("Material of that name already exists.")
                    End If
                Next
            End If

            ' myMat is always set by this point, because a failed lookup has already thrown.
            If Not myMat Is Nothing Then

                myMat.Name = newname
                If SWTmp = 1 Then
                    ' constant props
                    myMat.SWTmp = 1
                    myMat.Rho = rho
                    If SWorth = 1 Then
                        ' orthotropic constant props
                        myMat.SWorth = 1
                        myMat.TempDepProps.Clear()
                        For i = 0 To TDPs.GetLength(0) - 1
                            Dim tdp1 As New TempDepProp
                            tdp1.Temp = CType(TDPs(i, 0), Single)
                            tdp1.Cp = CType(TDPs(i, 1), Double)
                            tdp1.Kx = CType(TDPs(i, 2), Double)
                            tdp1.Ky = CType(TDPs(i, 3), Double)
                            tdp1.Kz = CType(TDPs(i, 4), Double)
                            myMat.TempDepProps.Add(tdp1)
                        Next
                    Else
                        ' isotropic constant props
                        myMat.SWorth = 0
                        myMat.TempDepProps.Clear()
                        For i = 0 To TDPs.GetLength(0) - 1
                            Dim tdp1 As New TempDepProp
                            tdp1.Temp = CType(TDPs(i, 0), Single)
                            tdp1.Cp = CType(TDPs(i, 1), Double)
                            tdp1.Kx = CType(TDPs(i, 2), Double)
                            tdp1.Ky = CType(TDPs(i, 2), Double)
                            tdp1.Kz = CType(TDPs(i, 2), Double)
                            myMat.TempDepProps.Add(tdp1)
                        Next
                    End If
                Else
                    ' temp dep props
                    myMat.SWTmp = 0
                    myMat.Rho = rho
                    ' set first row
                    Dim Mtdp As New TempDepProp
                    ' Stricter than create_material: Cp in column 1 is always required, and
                    ' failures throw instead of showing a message box and returning.
                    If Not IsNumeric(TDPs(0, 0)) Then
                        Throw New Exception(Errwhere & "TDPs(0,0)")
                    End If
                    If Not IsNumeric(TDPs(0, 1)) Then
                        Throw New Exception(Errwhere & "TDPs(0,1)")
                    End If
                    If Not IsNumeric(TDPs(0, 2)) Then
                        Throw New Exception(Errwhere & "TDPs(0,2)")
                    End If
                    Mtdp.Temp = CType(TDPs(0, 0), Single)
                    Mtdp.Cp = CType(TDPs(0, 1), Double)
                    Mtdp.Kx = CType(TDPs(0, 2), Double)
                    If SWorth = 1 Then
                        ' Orthotropic tempdep props
                        myMat.SWorth = 1
                        If Not IsNumeric(TDPs(0, 3)) Then
                            Throw New Exception(Errwhere & "TDPs(0,3)")
                        End If
                        If Not IsNumeric(TDPs(0, 4)) Then
                            Throw New Exception(Errwhere & "TDPs(0,4)")
                        End If
                        Mtdp.Ky = CType(TDPs(0, 3), Double)
                        Mtdp.Kz = CType(TDPs(0, 4), Double)
                    Else
                        ' Isotropic tempdep props
                        myMat.SWorth = 0
                        Mtdp.Ky = CType(TDPs(0, 2), Double)
                        Mtdp.Kz = CType(TDPs(0, 2), Double)
                    End If
                    ' The whole table is replaced by the single first row.
                    myMat.TempDepProps.Clear()
                    myMat.TempDepProps.Add(Mtdp)
                End If
                myMat.ElecRho = elecRho
                myMat.Alpha = alpha
                myMat.Tref = tref
                myMat.Comment = comment
                ' An empty colour name is passed straight to the helper; there is no automatic
                ' colour fallback here. SetColor repaints only the solids whose material is this
                ' library object.
                myMat.SetColor(GlbDefinition.User.getColorFromNameOrARGB(ColorName))
                myMat.Emissivity = CSng(CType(EmissivityStr, Double))
                GlbXML.SaveGlobalsXML()
            End If
        End Sub
        ''' <summary>
        ''' Edits the model material whose name matches name, ignoring case. Unlike the library
        ''' path, newname is not checked against other model material names.
        ''' </summary>
        Private Sub modify_model_material(ByVal name As String, ByVal newname As String, ByVal SWorth As Byte, ByVal SWTmp As Byte, ByVal rho As Double, ByVal elecRho As Double, ByVal alpha As Double, ByVal tref As Double, ByVal comment As String, ByVal perm As Byte, ByVal TDPs(,) As String, ByVal ColorName As String, ByVal EmissivityStr As String)
            Dim Errwhere As String = "Invalid parameter value "
            Dim myMat As MaterialE = Nothing
            If GlbModelE.EMod.Materials_Model.Count = 0 Then Throw New Exception("No Model Materials exist.")
            Dim i As Integer = 0
            For i = 0 To GlbModelE.EMod.Materials_Model.Count - 1
                If GlbModelE.EMod.Materials_Model(i).Name.ToLower = name.ToLower Then
                    myMat = GlbModelE.EMod.Materials_Model(i)
                    Exit For
                ElseIf i = GlbModelE.EMod.Materials_Model.Count - 1 Then
                    Throw New Exception("Material < " & name & " > does not exist")
                End If
            Next
            If Not myMat Is Nothing Then
                ' The rename happens first because the emissivity call below looks the material up
                ' by its current name, which is now newname.
                myMat.Name = newname
                If SWTmp = 1 Then
                    ' constant props
                    myMat.SWTmp = 1
                    myMat.Rho = rho
                    If SWorth = 1 Then
                        ' orthotropic constant props
                        myMat.SWorth = 1
                        myMat.TempDepProps.Clear()
                        For i = 0 To TDPs.GetLength(0) - 1
                            Dim tdp1 As New TempDepProp
                            tdp1.Temp = CType(TDPs(i, 0), Single)
                            tdp1.Cp = CType(TDPs(i, 1), Double)
                            tdp1.Kx = CType(TDPs(i, 2), Double)
                            tdp1.Ky = CType(TDPs(i, 3), Double)
                            tdp1.Kz = CType(TDPs(i, 4), Double)
                            myMat.TempDepProps.Add(tdp1)
                        Next
                    Else
                        ' isotropic constant props
                        myMat.SWorth = 0
                        myMat.TempDepProps.Clear()
                        For i = 0 To TDPs.GetLength(0) - 1
                            Dim tdp1 As New TempDepProp
                            tdp1.Temp = CType(TDPs(i, 0), Single)
                            tdp1.Cp = CType(TDPs(i, 1), Double)
                            tdp1.Kx = CType(TDPs(i, 2), Double)
                            tdp1.Ky = CType(TDPs(i, 2), Double)
                            tdp1.Kz = CType(TDPs(i, 2), Double)
                            myMat.TempDepProps.Add(tdp1)
                        Next
                    End If
                Else
                    ' temp dep props
                    myMat.SWTmp = 0
                    myMat.Rho = rho
                    ' set first row
                    Dim Mtdp As New TempDepProp
                    If Not IsNumeric(TDPs(0, 0)) Then
                        Throw New Exception(Errwhere & "TDPs(0,0)")
                    End If
                    If Not IsNumeric(TDPs(0, 1)) Then
                        Throw New Exception(Errwhere & "Cp")
                    End If
                    If Not IsNumeric(TDPs(0, 2)) Then
                        Throw New Exception(Errwhere & "TDPs(0,2)")
                    End If
                    Mtdp.Temp = CType(TDPs(0, 0), Single)
                    Mtdp.Cp = CType(TDPs(0, 1), Double)
                    Mtdp.Kx = CType(TDPs(0, 2), Double)
                    If SWorth = 1 Then
                        ' Orthotropic tempdep props
                        myMat.SWorth = 1
                        If Not IsNumeric(TDPs(0, 3)) Then
                            Throw New Exception(Errwhere & "TDPs(0,3)")
                        End If
                        If Not IsNumeric(TDPs(0, 4)) Then
                            Throw New Exception(Errwhere & "TDPs(0,4)")
                        End If
                        Mtdp.Ky = CType(TDPs(0, 3), Double)
                        Mtdp.Kz = CType(TDPs(0, 4), Double)
                    Else
                        ' Isotropic tempdep props
                        myMat.SWorth = 0
                        Mtdp.Ky = CType(TDPs(0, 2), Double)
                        Mtdp.Kz = CType(TDPs(0, 2), Double)
                    End If
                    myMat.TempDepProps.Clear()
                    myMat.TempDepProps.Add(Mtdp)
                End If
                myMat.ElecRho = elecRho
                myMat.Alpha = alpha
                myMat.Tref = tref
                myMat.Comment = comment
                myMat.SetColor(GlbDefinition.User.getColorFromNameOrARGB(ColorName))
                GlbDefinition.User.incMultiFuncLevel()
                ' Emissivity goes through modify_material_emissivity so that radiation planes
                ' using this material are updated too. The level calls around it bracket the
                ' nested command.
                myMat.modify_material_emissivity(myMat.Name, EmissivityStr)
                GlbDefinition.User.decMultiFuncLevel()
                ' perm 2 also pushes the edited model material into the library. An existing
                ' library entry is overwritten in place and never replaced.
                If perm = 2 Then
                    'Save into blm file
                    Dim mat As MaterialE
                    ' An entry found under the old name is handled here, after a confirmation that
                    ' uses MsgBox directly rather than PrintWarn. Both answers leave the method,
                    ' and the caller still echoes the command.
                    For i = 0 To Materials.Count - 1
                        If Materials(i).Name.ToLower = name.ToLower Then
                            If MsgBox("Name already used. Would you like to replace Global Material " & name, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                Exit Sub
                            Else
                                mat = Materials(i)
                                mat.Copy(myMat)
                                GlbXML.SaveGlobalsXML()
                            End If
                            Exit Sub
                        End If
                    Next i

                    ' Reached only when no library entry had the old name. A match on the new name
                    ' is overwritten; otherwise a copy is appended when the last index fails to
                    ' match. With an empty library the loop never runs, so nothing is added, but
                    ' the library is still saved.
                    For i = 0 To Materials.Count - 1
                        If Materials(i).Name.ToLower = myMat.Name.ToLower Then
                            mat = Materials(i)
                            mat.Copy(myMat)
                            Exit For
                        ElseIf i = Materials.Count - 1 Then
                            mat = New MaterialE
                            mat.Copy(myMat)
                            Materials.Add(mat)
                        End If
                    Next
                    GlbXML.SaveGlobalsXML()
                End If
            End If

        End Sub

        Public Sub modify_material_emissivity(ByVal Name_ As String, ByVal Emissivity_ As String)
            ' The material comes from the model list through the lookup helper, using the name
            ' passed in rather than this instance.
            Dim mat As MaterialE = CType(GlbDefinition.User.getObjectFromList(Name_, GlbModelE.EMod.Materials_Model), MaterialE)
            mat.Emissivity = CSng(CType(Emissivity_, Double))

            ' modification of the description of the clean properties has to be cascaded down to the BCs that use
            If GlbModelE.EMod.BCRadiationNetworkPlanes.Count > 0 Then
                ' Planes are matched by name, ignoring case, rather than by reference. Each
                ' plane's own Emiss is overwritten with the new value.
                For Each plnemis As GlbBC.PlaneMatEms In GlbModelE.EMod.BCRadiationNetworkPlanes
                    If plnemis.Mat IsNot Nothing AndAlso plnemis.Mat.Name.ToLower = mat.Name.ToLower Then
                        plnemis.Emiss = mat.Emissivity
                    End If
                Next
            End If

            GlbDefinition.User.PrintCmd("material.modify_material_emissivity(" & Name_ & ", " & Emissivity_ & ")", True)
            GlbDefinition.User.PrintComment("Material < " & Me.Name & " > modified emissivity successfully", False)
        End Sub

        ''' <summary>
        ''' Accepts pairs written as [name emissivity] back to back. For example, "[Copper
        ''' 0.05][Steel 0.3]" loses its trailing ], splits on ], and each piece loses its leading [
        ''' before being split on a space. Names containing spaces cannot be expressed. An empty
        ''' string does nothing and echoes nothing.
        ''' </summary>
        Public Sub modify_materials_emissivity(ByVal NameEmissStr_ As String)
            If NameEmissStr_ <> "" Then
                NameEmissStr_ = NameEmissStr_.TrimEnd(CType("]", Char))
                Dim NameEms As String() = NameEmissStr_.Split(CType("]", Char))

                GlbDefinition.User.incMultiFuncLevel()
                For j = 0 To NameEms.Length - 1
                    ' Each pair is tried on its own, so a bad name or value is reported through
                    ' PrintErr and the remaining pairs are still applied.
                    Try
                        NameEms(j) = NameEms(j).TrimStart(CType("[", Char))
                        Dim NameEmsitem As String() = NameEms(j).Split(CType(" ", Char))
                        Dim itemName As String = NameEmsitem(0)
                        Dim itemEmissivity As String = NameEmsitem(1)
                        modify_material_emissivity(itemName, itemEmissivity)
                    Catch ex As Exception
                        GlbDefinition.User.PrintErr(ex, True, "")
                    End Try
                Next
                GlbDefinition.User.decMultiFuncLevel()
                GlbDefinition.User.PrintCmd("material.modify_materials_emissivity(" & NameEmissStr_ & ")", True)
                GlbDefinition.User.PrintComment("Materials < " & NameEmissStr_ & " > modified emissivity successfully", False)
            End If
        End Sub

        ''' <summary>
        ''' Removes the first model material whose name matches, ignoring case. With an empty list
        ''' the loop body never runs, so no exception is raised and the success lines are still
        ''' printed.
        ''' </summary>
        Public Shared Sub delete_model_material(ByVal name As String)
            Dim i As Integer = 0
            For i = 0 To GlbModelE.EMod.Materials_Model.Count - 1
                If GlbModelE.EMod.Materials_Model(i).Name.ToLower = name.ToLower Then
                    GlbModelE.EMod.Materials_Model.RemoveAt(i)
                    Exit For
                ElseIf i = GlbModelE.EMod.Materials_Model.Count - 1 Then
                    Throw New Exception("Material does not exist")
                End If
            Next
            ' Resets the selection in the model-material form's combo box, when that form exists,
            ' to its first entry.
            If GlbFormDeclaration.frmUmat IsNot Nothing Then GlbFormDeclaration.frmUmat.Cbomat.SelectedIndex = 0
            GlbDefinition.User.PrintCmd("material.delete_model_material(" & name & ")", True)
            GlbDefinition.User.PrintComment("Material < " & name & " > deleted from model successfully", False)
        End Sub
        ''' <summary>
        ''' Removes the first library entry whose name matches, ignoring case, and saves the
        ''' library. As with the model version, an empty list raises nothing.
        ''' </summary>
        Public Sub delete_perm_material(ByVal name As String)
            Dim i As Integer = 0
            For i = 0 To Materials.Count - 1
                If Materials(i).Name.ToLower = name.ToLower Then
                    Materials.RemoveAt(i)
                    Exit For
                ElseIf i = Materials.Count - 1 Then
                    Throw New Exception("Material does not exist")
                End If
            Next
            If GlbFormDeclaration.frmMat IsNot Nothing Then GlbFormDeclaration.frmMat.Cbomat.SelectedIndex = 0
            GlbXML.SaveGlobalsXML()
            GlbDefinition.User.PrintCmd("material.delete_perm_material(" & name & ")", True)
            GlbDefinition.User.PrintComment("Material < " & name & " > deleted from library successfully", False)
        End Sub

        ''' <summary>
        ''' A missing material counts as fluid, as does the name fluid in any case, the model's
        ''' current fluid material, or whatever sits at slot 0 of the model list.
        ''' </summary>
        Public Shared Function isMaterialFluid(ByVal mat As MaterialE) As Boolean
            If mat Is Nothing Then Return True
            If mat.Name.ToLower = "fluid" Then Return True
            If mat Is GlbModelE.EMod.Fluid_CurrentMaterial Then Return True
            If GlbModelE.EMod.Materials_Model.IndexOf(mat) = 0 Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Only the mat argument is examined; this instance plays no part. Every comparison below
        ''' uses reference identity, so a different object with the same name does not count as a
        ''' use.
        ''' </summary>
        Public Function isMaterialUsed(ByVal mat As MaterialE) As Boolean
            If GlbModelE.EMod.Materials_Model.Contains(mat) Then
                ' The model's slot 0 always counts as used, so delete_unused_materials never
                ' removes it.
                If GlbModelE.EMod.Materials_Model.IndexOf(mat) = 0 Then Return True
            End If
            If mat Is GlbModelE.EMod.Fluid_CurrentMaterial Then Return True

            For Each solid As GlbGeom.Solid In GlbModelE.EMod.Solids
                If solid.mat Is mat Then Return True
            Next

            For Each link As GlbLink.Link In GlbModelE.EMod.Links.Values
                If link.Mat IsNot Nothing Then
                    If link.Mat Is mat Then Return True
                End If
            Next

            For Each via As GlbVia.Via In GlbModelE.EMod.Vias.Values
                If via.mat IsNot Nothing Then
                    If via.mat Is mat Then Return True
                End If
            Next

            ' A board counts twice: its generated board material, and the material of each of its
            ' layers.
            For Each brd As GlbLayer.BoardLayers In GlbModelE.EMod.lstBoardsLayers.Values
                If brd.GeneratedBoardMat Is mat Then Return True
                For Each layer As GlbLayer.Layer In brd.lstLayers
                    If layer.mat Is mat Then Return True
                Next
            Next

            For Each vent As BCVent.Vent In GlbModelE.EMod.BCVents.Values
                If vent.Mat Is mat Then Return True
            Next

            For Each scr As BCResistSolid.SolidResistance In GlbModelE.EMod.BCSolidResistances.Values
                If scr.mat Is mat Then Return True
            Next

            Return False

        End Function

        ''' <summary>
        ''' Removes every model material that isUsed reports as unused, returns how many were found,
        ''' and prints one summary line listing their names.
        ''' </summary>
        Public Shared Function delete_unused_materials() As Integer
            GlbDefinition.User.incMultiFuncLevel()
            Dim deletedMaterialsCount = 0
            Dim MatsToDelete As New List(Of MaterialE)

            ' Candidates are collected first, because removing items while enumerating
            ' Materials_Model with For Each would invalidate the enumerator.
            For Each mat As MaterialE In GlbModelE.EMod.Materials_Model
                If Not mat.isMaterialUsed(mat) Then
                    MatsToDelete.Add(mat)
                End If
            Next
            deletedMaterialsCount = MatsToDelete.Count

            Dim DeletedMaterialsStr = ""
            ' Deletion runs from the last collected item to the first. Each deletion goes by name
            ' through delete_model_material, which echoes its own command at the raised
            ' multi-function level.
            For f = MatsToDelete.Count - 1 To 0 Step -1
                Dim matName As String = MatsToDelete(f).Name
                delete_model_material(matName)
                DeletedMaterialsStr = DeletedMaterialsStr + matName + ", "
            Next f

            GlbDefinition.User.decMultiFuncLevel()
            GlbDefinition.User.PrintCmd("material.delete_unused_materials()", True)
            GlbDefinition.User.PrintComment("Unused materials < " & DeletedMaterialsStr & " > deleted successfully", False)

            Return deletedMaterialsCount
        End Function

        ''' <summary>
        ''' Returns the used model materials in the order they appear in the model list.
        ''' </summary>
        Public Function getUsedMaterials() As List(Of MaterialE)
            Dim usedMaterials As New List(Of MaterialE)

            For Each mat As MaterialE In GlbModelE.EMod.Materials_Model
                If isMaterialUsed(mat) Then
                    usedMaterials.Add(mat)
                End If
            Next

            Return usedMaterials
        End Function

        ''' <summary>
        ''' A 1-based position in the model list, for example 3 for the third material. A material
        ''' not in the list gives 0, because IndexOf returns -1.
        ''' </summary>
        Public ReadOnly Property getInputFileMatID() As Integer
            Get
                Return GlbModelE.EMod.Materials_Model.IndexOf(Me) + 1
            End Get
        End Property

#Region "Check Parameters"
        ''' <summary>
        ''' Returns the first failure message, or an empty string when every check passes. Only
        ''' numeric form is checked: ranges, the row string, the comment and name uniqueness are
        ''' left to the callers.
        ''' </summary>
        Private Function check_parameters(ByVal name As String, ByVal SWorthStr As String, ByVal SWTmpStr As String, ByVal rhoStr As String, ByVal elecRhoStr As String, ByVal alphaStr As String, ByVal trefStr As String, ByVal comment As String, ByVal permStr As String, ByVal TDPstr As String) As String
            Dim Errstr As String = ""
            Dim Errwhere As String = "Invalid parameter value "
            If name = "" Then
                Errstr = "Invalid name"
                GoTo labelend
            End If
            If Not IsNumeric(SWorthStr) Then
                Errstr = Errwhere & "SWorth"
                GoTo labelend
            End If
            If Not IsNumeric(SWTmpStr) Then
                Errstr = Errwhere & "SWtmp"
                GoTo labelend
            End If
            If Not IsNumeric(elecRhoStr) Then
                Errstr = Errwhere & "elecRho"
                GoTo labelend
            End If
            If Not IsNumeric(alphaStr) Then
                Errstr = Errwhere & "alpha"
                GoTo labelend
            End If
            If Not IsNumeric(trefStr) Then
                Errstr = Errwhere & "tref"
                GoTo labelend
            End If
            If Not IsNumeric(permStr) Then
                Errstr = Errwhere & "perm"
                GoTo labelend
            End If
            ' Density must be numeric only for transient models or when permStr is literally "2",
            ' a string comparison, so "2.0" does not trigger it.
            If GlbModelE.EMod.ModelVars.swTransient Or (permStr = "2") Then
                If Not IsNumeric(rhoStr) Then
                    Errstr = Errwhere & "Rho"
                    GoTo labelend
                End If
            End If
labelend:
            Return Errstr

        End Function
#End Region

        ''' <summary>
        ''' Copies the library entry at index into a new model material, with its own property list,
        ''' and appends it to the model list. Duplicate names in the model list are not checked. An
        ''' index outside Materials throws.
        ''' </summary>
        Public Function MatGlb2Mod(ByVal index As Integer) As MaterialE
            Dim newmat As New MaterialE
            Dim newglbmat As MaterialE = Materials(index)
            newmat.CopyConstruct(newglbmat)
            ' A library entry named fluid is not duplicated. The existing model slot 0 is returned
            ' and the fresh copy is discarded.
            If newmat.Name.ToLower = "fluid" Then
                Return GlbModelE.EMod.Materials_Model(0)
            End If
            GlbModelE.EMod.Materials_Model.Add(newmat)
            Return newmat
        End Function

        Public Overrides Function ToString() As String
            Return Me.Name
        End Function

    End Class

#End Region

#Region "Fluid Class"
    ''' <summary>
    ''' One row of a fluid's property table. Every value is stored as Single, already converted to
    ''' SI by create_fluid or modify_fluid.
    ''' </summary>
    <Serializable()> Public Class FluidEProp
        Public Temp As Single
        Public Rho As Single
        Public Cp As Single
        Public K As Single
        Public Mu As Single
        Public Beta As Single
    End Class
    ''' <summary>
    ''' A fluid defined by a temperature table of density, specific heat, conductivity, viscosity
    ''' and expansion coefficient. Its lookups interpolate the same way the material lookups do.
    ''' </summary>
    <Serializable()> Public Class FluidE
        Public Name As String
        Public UserSw As Byte
        Public FluidProps As New List(Of FluidEProp)
        ''' <summary>
        ''' Parses the row string, converts each value to SI and appends this instance to Fluids.
        ''' The append comes only after every row has been converted, so a bad row throws before the
        ''' library changes.
        ''' </summary>
        Public Sub create_fluid(ByVal Name As String, ByVal FluidProps As String)
            Dim i As Integer = 0
            For i = 0 To Fluids.Count - 1
                If Fluids(i).Name.ToLower = Name.ToLower Then
                    Throw New ArgumentException("Name < " & Name & " > already exists")
                End If
            Next
            Me.Name = Name
            ' Expects rows written as [T Rho Cp K Mu Beta] back to back, with six
            ' single-space-separated items each. The row handling matches create_material, so
            ' nothing may sit between the rows.
            Dim Prop() As String = FluidProps.Remove(FluidProps.Length - 1).Split(CType("]", Char))
            Dim Props(Prop.Length, 6) As String
            For j = 0 To Prop.Length - 1
                Prop(j) = Prop(j).Remove(0, 1)
                Dim Fluiditem As String() = Prop(j).Split(CType(" ", Char))
                Props(j, 0) = Fluiditem(0)
                Props(j, 1) = Fluiditem(1)
                Props(j, 2) = Fluiditem(2)
                Props(j, 3) = Fluiditem(3)
                Props(j, 4) = Fluiditem(4)
                Props(j, 5) = Fluiditem(5)
            Next
            Me.FluidProps.Clear()
            For j = 0 To Prop.Length - 1
                Dim prp As New FluidEProp
                Dim temp As Double = CType(Props(j, 0), Double)
                Dim Rho As Double = CType(Props(j, 1), Double)
                Dim Cp As Double = CType(Props(j, 2), Double)
                Dim K As Double = CType(Props(j, 3), Double)
                Dim Mu As Double = CType(Props(j, 4), Double)
                Dim Beta As Double = CType(Props(j, 5), Double)
                ' Each value is taken as entered in the user's units, passed through
                ' Convert_Value_To_SI with its quantity kind, and then narrowed to Single.
                GlbDefinition.User.Convert_Value_To_SI(temp, EnumUnitE.Temperature)
                GlbDefinition.User.Convert_Value_To_SI(Rho, EnumUnitE.Density)
                GlbDefinition.User.Convert_Value_To_SI(Cp, EnumUnitE.Specific_Heat)
                GlbDefinition.User.Convert_Value_To_SI(K, EnumUnitE.Conductivity)
                GlbDefinition.User.Convert_Value_To_SI(Mu, EnumUnitE.Viscosity)
                GlbDefinition.User.Convert_Value_To_SI(Beta, EnumUnitE.Thermal_Expansion_Coef)
                prp.Temp = CType(temp, Single)
                prp.Rho = CType(Rho, Single)
                prp.Cp = CType(Cp, Single)
                prp.K = CType(K, Single)
                prp.Mu = CType(Mu, Single)
                prp.Beta = CType(Beta, Single)
                Me.FluidProps.Add(prp)
            Next
            Fluids.Add(Me)
            GlbDefinition.User.PrintCmd("fluid.create_fluid(" & Name & ", " & FluidProps & ")", True)
            GlbDefinition.User.PrintComment("Fluid < " & Name & " > created successfully.", False)

        End Sub
        ''' <summary>
        ''' Replaces the property table of the library fluid matching Name, ignoring case. The name
        ''' itself is not changed, and the edit goes to the list entry rather than to this instance.
        ''' </summary>
        Public Sub modify_fluid(ByVal Name As String, ByVal FluidProps As String)
            If Fluids.Count = 0 Then Throw New Exception("No Fluids exist")
            Dim i As Integer = 0
            ' After Exit For, i still holds the matching index, which the code below uses. A miss
            ' throws when the last index is reached.
            For i = 0 To Fluids.Count - 1
                If Name.ToLower = Fluids(i).Name.ToLower Then
                    Exit For
                ElseIf i = Fluids.Count - 1 Then
                    Throw New Exception("Fluid < " & Name & " > not found.")
                End If
            Next

            Dim FluidsItem As String = FluidProps.Remove(FluidProps.Length - 1)
            Dim Prop() As String = FluidsItem.Split(CType("]", Char))
            Dim Props(Prop.Length, 6) As String
            For j = 0 To Prop.Length - 1
                Prop(j) = Prop(j).Remove(0, 1)
                Dim Fluiditem As String() = Prop(j).Split(CType(" ", Char))
                Props(j, 0) = Fluiditem(0)
                Props(j, 1) = Fluiditem(1)
                Props(j, 2) = Fluiditem(2)
                Props(j, 3) = Fluiditem(3)
                Props(j, 4) = Fluiditem(4)
                Props(j, 5) = Fluiditem(5)
            Next
            ' The old rows are cleared before the new rows are converted, so the new table is
            ' built directly on the list entry.
            Fluids(i).FluidProps.Clear()
            For j = 0 To Prop.Length - 1
                Dim prp As New FluidEProp
                Dim temp As Double = CType(Props(j, 0), Double)
                Dim Rho As Double = CType(Props(j, 1), Double)
                Dim Cp As Double = CType(Props(j, 2), Double)
                Dim K As Double = CType(Props(j, 3), Double)
                Dim Mu As Double = CType(Props(j, 4), Double)
                Dim Beta As Double = CType(Props(j, 5), Double)
                GlbDefinition.User.Convert_Value_To_SI(temp, EnumUnitE.Temperature)
                GlbDefinition.User.Convert_Value_To_SI(Rho, EnumUnitE.Density)
                GlbDefinition.User.Convert_Value_To_SI(Cp, EnumUnitE.Specific_Heat)
                GlbDefinition.User.Convert_Value_To_SI(K, EnumUnitE.Conductivity)
                GlbDefinition.User.Convert_Value_To_SI(Mu, EnumUnitE.Viscosity)
                GlbDefinition.User.Convert_Value_To_SI(Beta, EnumUnitE.Thermal_Expansion_Coef)
                prp.Temp = CType(temp, Single)
                prp.Rho = CType(Rho, Single)
                prp.Cp = CType(Cp, Single)
                prp.K = CType(K, Single)
                prp.Mu = CType(Mu, Single)
                prp.Beta = CType(Beta, Single)
                Fluids(i).FluidProps.Add(prp)
            Next
            GlbDefinition.User.PrintCmd("fluid.modify_fluid(" & Name & ", " & FluidProps & ")", True)
            GlbDefinition.User.PrintComment("Fluid < " & Name & " > modified successfully.", False)
        End Sub
        
        ''' <summary>
        ''' Removes the first fluid matching Name, ignoring case. With an empty list nothing is
        ''' removed and no exception is raised, yet success is still printed.
        ''' </summary>
        Public Sub delete_fluid(ByVal Name As String)
            Dim i As Integer = 0
            For i = 0 To Fluids.Count - 1
                If Name.ToLower = Fluids(i).Name.ToLower Then
                    Fluids.RemoveAt(i)
                    Exit For
                ElseIf i = Fluids.Count - 1 Then
                    Throw New Exception("Fluid < " & Name & " > not found.")
                End If
            Next
            GlbDefinition.User.PrintCmd("fluid.delete_fluid(" & Name & ")", True)
            GlbDefinition.User.PrintComment("Fluid < " & Name & " > deleted successfully.", False)
        End Sub


        Public Overrides Function ToString() As String
            Return Me.Name
        End Function

        ''' <summary>
        ''' Same bracketing as the material version: below the first row returns that row's Cp, and
        ''' at or above the last row returns the last. In between, for example (300 K, 4000) and
        ''' (400 K, 4200) at 325 K, the result is (75*4000 + 25*4200)/100 = 4050. An empty table
        ''' throws.
        ''' </summary>
        Public Function SpecificHeatAtTemperature(ByVal temp As Single) As Single
            If temp < Me.FluidProps(0).Temp Then
                Return Me.FluidProps(0).Cp
            Else
                For i = 1 To Me.FluidProps.Count - 1
                    Dim Mtdp As FluidEProp = Me.FluidProps(i)
                    Dim Ltdp As FluidEProp = Me.FluidProps(i - 1)
                    If temp < Mtdp.Temp Then
                        If temp = Ltdp.Temp Then
                            Return Ltdp.Cp
                        Else
                            Dim interpVal As Single = CSng(Ltdp.Cp)
                            Dim upperVal As Single = CSng(Mtdp.Cp)
                            Return CSng(CStr((((Mtdp.Temp - temp) * interpVal) _
                                   + ((temp - Ltdp.Temp) * upperVal)) / _
                                   (Mtdp.Temp - Ltdp.Temp)))
                        End If
                    End If
                Next
            End If
            Return Me.FluidProps(Me.FluidProps.Count - 1).Cp
        End Function

        ''' <summary>
        ''' Conductivity lookup with the same clamping and linear interpolation as
        ''' SpecificHeatAtTemperature. It expects a non-empty table whose Temp values rise from row
        ''' to row.
        ''' </summary>
        Public Function ConductivityAtTemperature(ByVal temp As Single) As Single
            If temp < Me.FluidProps(0).Temp Then
                Return Me.FluidProps(0).K
            Else
                For i = 1 To Me.FluidProps.Count - 1
                    Dim Mtdp As FluidEProp = Me.FluidProps(i)
                    Dim Ltdp As FluidEProp = Me.FluidProps(i - 1)
                    If temp < Mtdp.Temp Then
                        If temp = Ltdp.Temp Then
                            Return Ltdp.K
                        Else
                            Dim interpVal As Single = CSng(Ltdp.K)
                            Dim upperVal As Single = CSng(Mtdp.K)
                            Return CSng(CStr((((Mtdp.Temp - temp) * interpVal) _
                                   + ((temp - Ltdp.Temp) * upperVal)) / _
                                   (Mtdp.Temp - Ltdp.Temp)))
                        End If
                    End If
                Next
            End If
            Return Me.FluidProps(Me.FluidProps.Count - 1).K
        End Function
        ''' <summary>
        ''' Density lookup with the same clamping and linear interpolation. An exact match on a
        ''' lower bracket row returns that row's Rho unchanged.
        ''' </summary>
        Public Function DensityAtTemperature(ByVal temp As Single) As Single
            If temp < Me.FluidProps(0).Temp Then
                Return Me.FluidProps(0).Rho
            Else
                For i = 1 To Me.FluidProps.Count - 1
                    Dim Mtdp As FluidEProp = Me.FluidProps(i)
                    Dim Ltdp As FluidEProp = Me.FluidProps(i - 1)
                    If temp < Mtdp.Temp Then
                        If temp = Ltdp.Temp Then
                            Return Ltdp.Rho
                        Else
                            Dim interpVal As Single = CSng(Ltdp.Rho)
                            Dim upperVal As Single = CSng(Mtdp.Rho)
                            Return CSng(CStr((((Mtdp.Temp - temp) * interpVal) _
                                   + ((temp - Ltdp.Temp) * upperVal)) / _
                                   (Mtdp.Temp - Ltdp.Temp)))
                        End If
                    End If
                Next
            End If
            Return Me.FluidProps(Me.FluidProps.Count - 1).Rho
        End Function
    End Class

#End Region

End Module
