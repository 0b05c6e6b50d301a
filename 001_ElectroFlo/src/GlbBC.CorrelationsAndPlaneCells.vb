Option Strict Off
Option Explicit On

Partial Module GlbBC

#Region "Correlations"

    ''' <summary>
    ''' A convection correlation: natural Nu = C0 * Ra ^ C1, forced Nu = C0 * Re ^ C1 * Pr ^ C2,
    ''' the general forms Nu = C0 + C1 * R ^ C2 (C3 + C4 * Pr ^ C5) ^ C6, or both combined with
    ''' Nu ^ n = Nu_nat ^ n + Nu_forc ^ n (Type, see ECorrelType). Model correlations live in
    ''' EMod.BCCorrels_Model. Command word: correl.
    ''' </summary>
    <Serializable()> Public Class Correlation
        Inherits GlbDefinition.EFlo_Object

        Public Type As Byte
        Public n As Single
        Public forC0, forC1, forC2, forC3, forC4, forC5, forC6 As Single
        Public natC0, natC1, natC2, natC3, natC4, natC5, natC6 As Single

        ''' <summary>
        ''' A forced part needs the air velocity.
        ''' </summary>
        Public ReadOnly Property NeedsVelocity() As Boolean
            Get
                Return Type = ECorrelType.Forced OrElse Type = ECorrelType.GenForc OrElse Type = ECorrelType.NatForc
            End Get
        End Property

        ''' <summary>
        ''' An empty constant reads as 0, since the panel passes the boxes its type does not use.
        ''' </summary>
        Private Shared Function toSng(ByVal s As String) As Single
            If s Is Nothing OrElse s.Trim = "" Then Return 0
            If User.errorCheckInput AndAlso Not IsNumeric(s) Then Throw New Exception("Correlation constant < " & s & " > is invalid")
            Return CSng(s)
        End Function

        Private Sub setValues(ByVal type_ As String, ByVal natC0_ As String, ByVal natC1_ As String, ByVal natC2_ As String, ByVal natC3_ As String, ByVal natC4_ As String, ByVal natC5_ As String, ByVal natC6_ As String, _
                              ByVal forC0_ As String, ByVal forC1_ As String, ByVal forC2_ As String, ByVal forC3_ As String, ByVal forC4_ As String, ByVal forC5_ As String, ByVal forC6_ As String, ByVal n_ As String)
            If Not IsNumeric(type_) Then Throw New Exception("Correlation type is invalid")
            ' All constants are converted before anything is stored.
            Dim nat() As Single = {toSng(natC0_), toSng(natC1_), toSng(natC2_), toSng(natC3_), toSng(natC4_), toSng(natC5_), toSng(natC6_)}
            Dim forc() As Single = {toSng(forC0_), toSng(forC1_), toSng(forC2_), toSng(forC3_), toSng(forC4_), toSng(forC5_), toSng(forC6_)}
            Dim nVal As Single = toSng(n_)
            Type = CByte(type_)
            natC0 = nat(0) : natC1 = nat(1) : natC2 = nat(2) : natC3 = nat(3) : natC4 = nat(4) : natC5 = nat(5) : natC6 = nat(6)
            forC0 = forc(0) : forC1 = forc(1) : forC2 = forc(2) : forC3 = forc(3) : forC4 = forc(4) : forC5 = forc(5) : forC6 = forc(6)
            n = nVal
        End Sub

        Public Sub create_correlation(ByVal name_ As String, ByVal type_ As String, ByVal natC0_ As String, ByVal natC1_ As String, ByVal natC2_ As String, ByVal natC3_ As String, ByVal natC4_ As String, ByVal natC5_ As String, ByVal natC6_ As String, _
                                      ByVal forC0_ As String, ByVal forC1_ As String, ByVal forC2_ As String, ByVal forC3_ As String, ByVal forC4_ As String, ByVal forC5_ As String, ByVal forC6_ As String, ByVal n_ As String)
            If User.errorCheckName Then
                User.checkValidName(name_)
                If EMod.BCCorrels_Model.ContainsKey(name_) Then Throw New Exception("Name already exists")
            End If
            setValues(type_, natC0_, natC1_, natC2_, natC3_, natC4_, natC5_, natC6_, forC0_, forC1_, forC2_, forC3_, forC4_, forC5_, forC6_, n_)
            Me.Name = name_
            EMod.BCCorrels_Model.Add(name_, Me)
            User.PrintCmd("correl.create_correlation(" & name_ & ", " & type_ & ", " & natC0_ & ", " & natC1_ & ", " & natC2_ & ", " & natC3_ & ", " & natC4_ & ", " & natC5_ & ", " & natC6_ & ", " & _
                          forC0_ & ", " & forC1_ & ", " & forC2_ & ", " & forC3_ & ", " & forC4_ & ", " & forC5_ & ", " & forC6_ & ", " & n_ & ")", True)
            User.PrintComment("Correlation < " & name_ & " > created successfully", False)
        End Sub

        ''' <summary>
        ''' Changes the model correlation in place (renaming its dictionary key), so the
        ''' convections using it keep it.
        ''' </summary>
        Public Sub modify_correlation_model(ByVal name_ As String, ByVal newName_ As String, ByVal type_ As String, ByVal natC0_ As String, ByVal natC1_ As String, ByVal natC2_ As String, ByVal natC3_ As String, ByVal natC4_ As String, ByVal natC5_ As String, ByVal natC6_ As String, _
                                            ByVal forC0_ As String, ByVal forC1_ As String, ByVal forC2_ As String, ByVal forC3_ As String, ByVal forC4_ As String, ByVal forC5_ As String, ByVal forC6_ As String, ByVal n_ As String)
            Dim corr As Correlation = EMod.BCCorrels_Model(name_)
            If corr Is Nothing Then Throw New Exception("Correlation < " & name_ & " > does not exist")
            If newName_.ToLower <> name_.ToLower Then
                If User.errorCheckName Then User.checkValidName(newName_)
                If EMod.BCCorrels_Model.ContainsKey(newName_) Then Throw New Exception("Name already exists")
            End If
            corr.setValues(type_, natC0_, natC1_, natC2_, natC3_, natC4_, natC5_, natC6_, forC0_, forC1_, forC2_, forC3_, forC4_, forC5_, forC6_, n_)
            If newName_.ToLower <> name_.ToLower Then
                EMod.BCCorrels_Model.Remove(name_)
                EMod.BCCorrels_Model.Add(newName_, corr)
            End If
            corr.Name = newName_
            User.PrintCmd("correl.modify_correlation_model(" & name_ & ", " & newName_ & ", " & type_ & ", " & natC0_ & ", " & natC1_ & ", " & natC2_ & ", " & natC3_ & ", " & natC4_ & ", " & natC5_ & ", " & natC6_ & ", " & _
                          forC0_ & ", " & forC1_ & ", " & forC2_ & ", " & forC3_ & ", " & forC4_ & ", " & forC5_ & ", " & forC6_ & ", " & n_ & ")", True)
            User.PrintComment("Correlation < " & newName_ & " > modified successfully", False)
        End Sub

        ''' <summary>
        ''' Removes the model correlation (the formCorr Delete button), as delete_table removes a table.
        ''' </summary>
        Public Sub delete_correlation(ByVal name_ As String)
            If Not EMod.BCCorrels_Model.ContainsKey(name_) Then Throw New Exception("Correlation < " & name_ & " > does not exist")
            EMod.BCCorrels_Model.Remove(name_)
            User.PrintCmd("correl.delete_correlation(" & name_ & ")", True)
            User.PrintComment("Correlation < " & name_ & " > deleted successfully", False)
        End Sub
        ''' <summary>
        ''' True when type, all fourteen constants and n equal this correlation's.
        ''' </summary>
        Public Function HasSameProperties(ByVal type_ As Byte, ByVal natC0_ As Single, ByVal natC1_ As Single, ByVal natC2_ As Single, ByVal natC3_ As Single, ByVal natC4_ As Single, ByVal natC5_ As Single, ByVal natC6_ As Single, _
                                          ByVal forC0_ As Single, ByVal forC1_ As Single, ByVal forC2_ As Single, ByVal forC3_ As Single, ByVal forC4_ As Single, ByVal forC5_ As Single, ByVal forC6_ As Single, ByVal n_ As Single) As Boolean
            Return Type = type_ AndAlso n = n_ AndAlso _
                natC0 = natC0_ AndAlso natC1 = natC1_ AndAlso natC2 = natC2_ AndAlso natC3 = natC3_ AndAlso natC4 = natC4_ AndAlso natC5 = natC5_ AndAlso natC6 = natC6_ AndAlso _
                forC0 = forC0_ AndAlso forC1 = forC1_ AndAlso forC2 = forC2_ AndAlso forC3 = forC3_ AndAlso forC4 = forC4_ AndAlso forC5 = forC5_ AndAlso forC6 = forC6_
        End Function
    End Class

#End Region

#Region "Radiation network planes"

    ''' <summary>
    ''' A plane of the radiation network with its material and emissivity, and the 2D elements
    ''' (or 2D blocks) it lies on.
    ''' </summary>
    <Serializable()> Public Class PlaneMatEms
        Public Pln As GlbSurface.Plane
        Public Mat As GlbMat.MaterialE
        Public Emiss As Single
        Public elt2Ds As New List(Of GlbSolid2D.Solid2dElt)
        Public blk2Ds As New List(Of GlbBlk.Block)

        Public Sub New()
        End Sub

        ''' <summary>
        ''' A copy with its own plane; with blnOppositeDir the plane faces the other way (the
        ''' other side of a two-sided plane). The copied plane is one-sided.
        ''' </summary>
        Public Sub New(ByVal pme As PlaneMatEms, ByVal blnOppositeDir As Boolean)
            Mat = pme.Mat
            Emiss = pme.Emiss
            If TypeOf pme.Pln Is GlbSurface.XPlane Then
                Pln = New GlbSurface.XPlane(CType(pme.Pln, GlbSurface.XPlane), blnOppositeDir)
            ElseIf TypeOf pme.Pln Is GlbSurface.YPlane Then
                Pln = New GlbSurface.YPlane(CType(pme.Pln, GlbSurface.YPlane), blnOppositeDir)
            ElseIf TypeOf pme.Pln Is GlbSurface.ZPlane Then
                Pln = New GlbSurface.ZPlane(CType(pme.Pln, GlbSurface.ZPlane), blnOppositeDir)
            End If
            elt2Ds.AddRange(pme.elt2Ds)
            blk2Ds.AddRange(pme.blk2Ds)
        End Sub

        ''' <summary>
        ''' blk2Ds becomes the 2D blocks the plane's elements belong to, each once.
        ''' </summary>
        Public Sub Set2DBlksFrom2DElts(ByVal s2dInfo As GlbSolid2D.Solid2dEltInfo)
            blk2Ds.Clear()
            For Each elt As GlbSolid2D.Solid2dElt In elt2Ds
                If elt.inpBlk IsNot Nothing AndAlso elt.inpBlk.blk IsNot Nothing AndAlso Not blk2Ds.Contains(elt.inpBlk.blk) Then blk2Ds.Add(elt.inpBlk.blk)
            Next
        End Sub

        ''' <summary>
        ''' elt2Ds becomes the elements of the plane's 2D blocks in the current 2D mesh.
        ''' </summary>
        Public Sub Set2DEltsFromBlk2Ds(ByVal s2dInfo As GlbSolid2D.Solid2dEltInfo)
            elt2Ds.Clear()
            For Each blk As GlbBlk.Block In blk2Ds
                elt2Ds.AddRange(s2dInfo.GetEltsOfBlock(blk))
            Next
        End Sub
    End Class

    ''' <summary>
    ''' A cell of a face grid: the material (num groups cells into planes), the 2D element it
    ''' comes from, and which side(s) of the face touch fluid.
    ''' </summary>
    Public Class MatNum
        Public num As Integer
        Public mat As GlbMat.MaterialE
        Public elt2D As GlbSolid2D.Solid2dElt
        Public blnBothDirections As Boolean
        Public blnPositiveDir As Boolean
    End Class

    ''' <summary>
    ''' The planes found on one grid plane (index X, Y or Z), keyed by MatNum.num.
    ''' </summary>
    Public Class Xregions
        Public X As Integer
        Public regions As New Dictionary(Of Integer, PlaneMatEms)
    End Class

    Public Class Yregions
        Public Y As Integer
        Public regions As New Dictionary(Of Integer, PlaneMatEms)
    End Class

    Public Class Zregions
        Public Z As Integer
        Public regions As New Dictionary(Of Integer, PlaneMatEms)
    End Class

    ''' <summary>
    ''' One surface of a radiation surface file: its ID and four corners.
    ''' </summary>
    Public Class RadSurf
        Public ID As Integer
        Public X1, Y1, Z1, X2, Y2, Z2, X3, Y3, Z3, X4, Y4, Z4 As Double
    End Class

#End Region

End Module
