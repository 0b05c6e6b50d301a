Imports System.ComponentModel
Imports System.Math
Imports System.Runtime.InteropServices.Marshal


Imports XPTable.Models
Imports XPTable.Editors
Imports XPTable.Events
Imports System

Partial Public Class formCndPost
    Inherits ElectroFlo.ControlTemplate

    'This array holds information about the electrically conducting elements in the space
    '(that is typically larger than the size of the mesh model).
    'The array is set to zero for all empty locations in the space, to -1 everywhere a mesh element
    'is found to have a voltage, and then the program takes those individual elements that are -1 and combines
    'them into volumes that are groups together.
    'The largest size that this array can be is the maximum size that the mesh could ever be (This is typically determined
    'by the user when they specify the scale of each bounding box).

    'we also need arrays that indicate where resistances are between each of the grid locations in the x,y,z direction.

#Region "this will create the Conductivity grid, by finding all of the voltage nodes.  Those nodes that are connected are on the same group number"
    ''' <summary>
    ''' Marks faces between grid cells with 1 where a resistance separates them. The sources are
    ''' included BC resistances, then solid resistances. Its reads of CondGrid need that grid built
    ''' first, and checkAdjLocations later refuses to group across marked faces.
    ''' </summary>
    Private Sub CalcResGrid()
        'this routine will calculate the resistance between elements, if any resistance
        'exists at all.  These various grids will then be used to determine the boundaries
        'to use for the different conductive groups.  A resistance between elements is calculated in several different ways.
        'For BC Resistance areas, these are found by finding all of the faces that have BC resistances.
        'For mesh plane thin wire resistances, these are found by finding the full block planes that contain the resistance
        'For mesh Solid thin wire resistances, these are checked through the block grid for each surface found in that plane.
        'For Solid thin wire resistances, these are checked by simply finding those surfaces that are facing air blocks.
        'For localized mesh elts with Solid Thin wires, bricks and 1D wires, we simply check through the mesh itself
        'for where surfaces of neighboring elements exist

        'This array holds information about the resistances found in the 3 dimensions in the space
        'surrounding the mesh area.
        'Again, the largest size that this array can be is the maximum size that the mesh could ever be (This is typically determined
        'by the user when they specify the scale of each bounding box).
        'This array gets created here within this subroutine, along with the 2 other resistance arrays (X,Y, & Z Grids)


        'the 3 resistance grids are set to zero for all empty locations in the space, to 1 everywhere a resistance at either the x,y or z location is detected
        'Set All the grid points to zero
        'The Resistance arrays store the grid locations where a resistance exists in any direction (either xy or z).  The locations represent the entire square
        'area between the neutral nodes.  

        'However, it is quite possible that at this juncture that the thin wire resistances have not yet been applied.
        'If they haven't been applied, then there is no way to know whether a resistance exists between any neutral nodes in the XY plane.
        'Neutral nodes in the XY plane that are not on a side that has a thin wire resistance should be an island that is not connected
        'to anything else.
        'Following BC Resistances are inclusion of planar thin wire resistances, we will want to look for solid thin wire
        'resistances.  These are more difficult because they are only resistances on the surfaces of the actual solid.
        'Thus, we must locate the surfaces that face the solid on both sides, when examining the x,y,z neutral nodes.
        '
        'This means that we will have resistance areas that do not cross the entire neutral node area.  In order to
        'set the grid locations for resistances we must first calculate the conductivity grid.  Then we set the resistive areas
        'based on their placement relative to the conductivity grid.


        '***(first we do the BCResistance list and the localized thin wire resistances)***
        '(Do not include the localized thin wire resistances in the bounding blocks because they are handled
        'through the solid thin wire code)
        'First store all of the BC resistances that are meant to be applied globally in a list, then
        'remove those that are for localized thin wires
        Dim BCResistancelist As New List(Of BCResist.Resistance)

        For Each BCRes As BCResist.Resistance In EMod.BCResistances.Values
            If BCRes.Include AndAlso BCRes.ThermElecSW = 1 Then
                Dim rslt As Single = BCRes.Resist
                'Brick Elements can't really have large resistances, at least not until they degrade into conductivity.
                'in any case, ignore the Solid plane based resistors (Which have the strength that is calculated for the entire
                'plane of the solid, not the actual resistance in that direction.
                'thus, I will ignore resistances larger than 1,000 for these
                GlbDefinition.User.Convert_Value_To_SI(rslt, GlbUnitE.EnumUnitE.Area_Elec_Resist)

                ' rslt is compared only after Convert_Value_To_SI has been applied to it. Only
                ' resistances above 1000 reach BCResistancelist, and only entries with Include set
                ' and ThermElecSW = 1 are considered.
                If rslt > 1000 Then
                    BCResistancelist.Add(BCRes)
                End If
            End If
        Next

        'Resize This Array of resistance values
        'Three different matrices are constructed here based on the maximum dimensions available 
        '(due to the Neutral Nodes being unknown at this point).
        'Then further down (after the conductivity grid has been built) the 3 matrices will be resized in a other Sub: 
        ReDim ResXGrid(EMod.MeshProperties.KeyPntsX.Count - 1, EMod.MeshProperties.KeyPntsY.Count - 2, EMod.MeshProperties.KeyPntsZ.Count - 2)
        ' ReDim clears all three grids to 0 on every call. Each grid has one extra slot along its
        ' own axis compared with the cell count. Example: 5 key points per axis gives 4 cells, so
        ' ResXGrid is 5x4x4 and this grid is 4x5x4.
        ReDim ResYGrid(EMod.MeshProperties.KeyPntsX.Count - 2, EMod.MeshProperties.KeyPntsY.Count - 1, EMod.MeshProperties.KeyPntsZ.Count - 2)
        ReDim ResZGrid(EMod.MeshProperties.KeyPntsX.Count - 2, EMod.MeshProperties.KeyPntsY.Count - 2, EMod.MeshProperties.KeyPntsZ.Count - 1)

        'For Each BC Resistance that is not for a localized thin wire, step through all enclosing surfaces and block planes
        'so that if the surfaces or block planes are inside the mesh area, we can find them in the None electric conductor array
        'next find these same surfaces/plane on the grids we just created.
        'even zero resistance elements will need this, because we have yet to put Thin Wire resistances between the solids.
        For Each item As BCResist.Resistance In BCResistancelist
            ' PlaneSW = 0 takes faces from the resistance's surface list. Any other value takes a
            ' block plane described by the resistance's own key indexes.
            If item.PlaneSW = 0 Then
                'resistances at the surface level from here on down
                'for resistances in the surface list, please remember:
                '1. that these are based on block surfaces, not necessarily surfaces with mesh elements on them. (This fudge will be handled just below)
                'this means that some of these surfaces will simply be within a block's space, and not 
                '2. on the surface of mesh elements. This was done because the EM model is created just at the bounding block level.
                '3. So, we have no mesh gridding info to go on yet.  That is why we have to do the things that we are about to do.
                '4. Also, all potential resistance elements have already been created and checked for interelement resistance.  
                'We will not just add in the 1000 resistance if the element found before has not conductivity
                'and the next element grid location is the same, yet the next element is not found to have conductivity.
                For Each item1 As GlbSurface.Surface In item.TSurfaces
                    ' Surfaces on blocks whose solid is not included add no resistance.
                    If item1.Block.Solid.Include() Then
                        Dim cdir As GlbGeom.SurfDirEnum
                        cdir = item1.GetGlobalDirection
                        Select Case cdir
                            Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                                '**********************IMPORTANT*********************** I may have to add material to the following if statement
                                'for example, currently Solid() has just recently been added (Time - 5:30 PM 3/6/2013)
                                'These solids are really dielectrics and not actual conductors
                                'so this works fnie.  Howeve, if I build a pure conductor solid, I will have to add
                                'a line to this if statement to check for that material also (after it is checked in BuildSolidGrids())
                                'This check is necessary since gridded areas have not been disqualified yet
                                Dim x1 As Integer
                                If cdir = GlbGeom.SurfDirEnum.X1 Then
                                    ' The face at key index k separates cells k-1 and k, so it is
                                    ' stored at k-1. Example: X1 key index 3 marks ResXGrid(2, y,
                                    ' z).
                                    x1 = item1.Block.getX1KeyIndex - 1
                                Else
                                    x1 = item1.Block.getX2KeyIndex - 1
                                End If
                                ' A face on key index 0 lies on the outer edge of the grid. It has
                                ' no cell on its minus side, so no slot is marked.
                                If x1 = -1 Then
                                    Continue For
                                End If
                                'both x1 and x2 surfaces here are within the enclosing block so we won't have to check
                                'for x2<length+1.  This was handled by popping up the surfaces along planes in the surface popup data.
                                'Please Note: This has been accomplished by using keypnts that are created in a simple solid geometric type of grid
                                'However, this bounding block area contains only those mesh elements that are conductive
                                'So everwhere here that we have a mesh element next to another mesh element in the negative or positive
                                'direction in x, then we should NOT resistance there unless inside the block that resistance is specifically noted.
                                'We have already examined all possible areas so this is accurate
                                For y = item1.Block.getY1KeyIndex To item1.Block.getY2KeyIndex - 1
                                    For zz = item1.Block.getZ1KeyIndex To item1.Block.getZ2KeyIndex - 1
                                        ResXGrid(x1, y, zz) = 1
                                    Next
                                Next
                            Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                                Dim y1 As Integer
                                If cdir = GlbGeom.SurfDirEnum.Y1 Then
                                    y1 = item1.Block.getY1KeyIndex - 1
                                Else
                                    y1 = item1.Block.getY2KeyIndex - 1
                                End If
                                If y1 = -1 Then
                                    Continue For
                                End If
                                For x = item1.Block.getX1KeyIndex To item1.Block.getX2KeyIndex - 1
                                    For zz = item1.Block.getZ1KeyIndex To item1.Block.getZ2KeyIndex - 1
                                        ResYGrid(x, y1, zz) = 1
                                    Next
                                Next
                            Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                                Dim z1 As Integer
                                If cdir = GlbGeom.SurfDirEnum.Z1 Then
                                    z1 = item1.Block.getZ1KeyIndex - 1
                                Else
                                    z1 = item1.Block.getZ2KeyIndex - 1
                                End If
                                If z1 = -1 Then
                                    Continue For
                                End If
                                For x = item1.Block.getX1KeyIndex To item1.Block.getX2KeyIndex - 1
                                    For y = item1.Block.getY1KeyIndex To item1.Block.getY2KeyIndex - 1
                                        ResZGrid(x, y, z1) = 1
                                    Next
                                Next
                        End Select
                    End If
                Next
            Else
                'Otherwise the direction IS a mesh plane.  do the following for elements in the plane based on their direction
                'resistors applied in the mesh plane routines are globally applied to block planes so there is no need to
                'step down through tiers like with surfaces
                Select Case item.Direction
                    Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                        ' Both Xneg and Xpos take the plane from getX1KeyIndex of the resistance
                        ' itself, with the same k-1 storage as surfaces.
                        Dim x1 = item.getX1KeyIndex - 1  '*** item is the resistance block since this is a block plane!
                        'Do 1 plane (1 less elt than key points in dir of xyz grid)
                        If x1 <> -1 Then
                            For y = item.getY1KeyIndex To item.getY2KeyIndex - 1
                                For zz = item.getZ1KeyIndex To item.getZ2KeyIndex - 1
                                    'Use keypoint and direction from Resistor: keypoint and directional plane windowing out determines which plane is assigned resistance
                                    ResXGrid(x1, y, zz) = 1
                                Next zz
                            Next y
                        End If
                    Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                        Dim y1 = item.getY1KeyIndex - 1
                        'Do 1 plane (1 less elt than key points in dir of xyz grid)
                        If y1 <> -1 Then
                            For x = item.getX1KeyIndex To item.getX2KeyIndex - 1
                                For zz = item.getZ1KeyIndex To item.getZ2KeyIndex - 1
                                    'Use keypoint and direction from Resistor: keypoint and directional plane windowing out determines which plane is assigned resistance
                                    ResYGrid(x, y1, zz) = 1
                                Next zz
                            Next x
                        End If
                    Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                        Dim z1 = item.getZ1KeyIndex - 1
                        'Do 1 plane (1 less elt than key points in dir of xyz grid)
                        If z1 <> -1 Then
                            For x = item.getX1KeyIndex To item.getX2KeyIndex - 1
                                For y = item.getY1KeyIndex To item.getY2KeyIndex - 1
                                    'Use keypoint and direction from Resistor: keypoint and directional plane windowing out determines which plane is assigned resistance
                                    ResZGrid(x, y, z1) = 1
                                Next y
                            Next x
                        End If
                End Select
            End If
        Next
        '****************************Done with mesh BCResistances and the mesh plane localized thin wires************************
        '****************************Now Focus on Solid thin wire resistance planes and solid thin wires********************************
        'This part of the code was taken nearly verbatim from this code in formSilverThinWire created on 3/1/2013
        'There still remains the localized thin wire elements remain to be done in a similar fashion (which includes these) 
        'However, this whole thin wire process is going to have to become more generic, if there is going to be able to
        'be any potential additional expansion at all
        If EMod.BCSolidResistances.Count > 0 Then
            ' Runs only when solid resistances exist. The loop below reads GlbGeom.BlockGrid cell
            ' by cell.
            CalcBlkGrid()
            'first do conductive Solid Resistance areas
            'make all of the Solid resistances in the model to be placed on any blocks not inside of a solid
            Dim sol_resists As List(Of BCResistSolid.SolidResistance) = EMod.BCSolidResistances_List
            For indx As Integer = 0 To sol_resists.Count - 1
                Dim sol_resist As BCResistSolid.SolidResistance = sol_resists(indx)
                If sol_resist.Include AndAlso Not sol_resist.mat.IsElecConductor() Then
                    'Every non mat based solid thin wire resistance will already have been found to be in a fully modelled
                    'mesh area (ie. calls to existing ThinWires_Then_Resistances have found hits in mesh elts and called
                    'InovkeResThin() routines successfully for thin wires found and so on).  
                    'Now that we know that the mesh area has been created, we need only do the part devoted to looking in tier 
                    'one for resistor elements that are found inside the surface of a solid.

                    'since we may be handling a conductive 2nd solid, the main solid by itself will not be 
                    'an adequate enough description of where to put the resistances (This is because we now have the actual solid that 
                    'is a conductor with a physical box-like structure inside being separated from the main "solid" void by resistor elements.
                    'Thus, we have to look inside of each of the solids contained within the resistance
                    Dim solMain As GlbGeom.Solid = sol_resist.solidMain
                    Dim sName As String = solMain.Name
                    Dim sollist As List(Of GlbGeom.Solid) = sol_resist.solids
                    If solMain.mat.IsElecConductor() Then
                        'Next we find resistances that are immediately inside of the Solid We are looking for,
                        'which may be a single solid, or a Solid/Conductor combination where Solid is the main Dielectric shape that
                        'houses a conductor at its center.  In the case of a Solid/Conductor combination, the "resistors" exist around
                        'the conductor and the conductor itself should be known to be "Electrically conductive"

                        For Each block In solMain.Components.Values
                            For x As Integer = block.getX1KeyIndex To block.getX2KeyIndex - 1
                                For y As Integer = block.getY1KeyIndex To block.getY2KeyIndex - 1
                                    For z As Integer = block.getZ1KeyIndex To block.getZ2KeyIndex - 1
                                        'Default Values that can be changed later
                                        Dim bp1 As GlbBlk.Block = GlbGeom.BlockGrid(x, y, z)
                                        ' CondGrid is Integer used as a condition, so any nonzero
                                        ' value passes: both ungrouped (-1) and grouped cells.
                                        ' This means CondGrid must already be filled before
                                        ' CalcResGrid runs.
                                        If bp1 IsNot Nothing AndAlso bp1.Solid.Name = sName AndAlso CondGrid(x, y, z) Then
                                            ' Each side marks the face between this cell and its
                                            ' neighbour. The minus side uses the neighbour's index
                                            ' and the plus side uses this cell's index, the same
                                            ' layout checkAdjLocations reads.
                                            If x > 0 AndAlso EltsNeedRes(x, y, z, x - 1, y, z, sName, sollist) Then
                                                ResXGrid(x - 1, y, z) = 1
                                            End If
                                            If x < EMod.MeshProperties.KeyPntsX.Count AndAlso EltsNeedRes(x, y, z, x + 1, y, z, sName, sollist) Then
                                                ResXGrid(x, y, z) = 1
                                            End If
                                            If y > 0 AndAlso EltsNeedRes(x, y, z, x, y - 1, z, sName, sollist) Then
                                                ResYGrid(x, y - 1, z) = 1
                                            End If
                                            If y < EMod.MeshProperties.KeyPntsY.Count AndAlso EltsNeedRes(x, y, z, x, y + 1, z, sName, sollist) Then
                                                ResYGrid(x, y, z) = 1
                                            End If
                                            If z > 0 AndAlso EltsNeedRes(x, y, z, x, y, z - 1, sName, sollist) Then
                                                ResZGrid(x, y, z - 1) = 1
                                            End If
                                            If z < EMod.MeshProperties.KeyPntsZ.Count AndAlso EltsNeedRes(x, y, z, x, y, z + 1, sName, sollist) Then
                                                ResZGrid(x, y, z) = 1
                                            End If
                                        End If
                                    Next z
                                Next y
                            Next x
                        Next
                    End If
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' This Subroutine Adds Resistance Between 2D plate elements
    ''' </summary>
    ''' <param name="s2dinfo"></param>
    ''' <remarks></remarks>
    Private Sub Add2DToResGrid(ByRef s2dinfo As GlbSolid2D.Solid2dEltInfo)
        If s2dinfo.Sol2dsElts.Count > 0 Then
            'This processor adds resistance between the globally applied 2D plate elements (1 Element thick plates) 
            'All we do is look for boundary elements that are conductive, in an adjacent cell to a 2DSol element
            'be sure to only allow resistance until AFTER complete processing of the conductive element groups
            For x As Integer = 0 To EMod.MeshProperties.KeyPntsX.Count - 1
                ' Mesh arrays are indexed by the first mesh element of each key point, so only
                ' that element is examined at each key point.
                Dim xi As Integer = EMod.MeshProperties.KeyPntsX(x).FirstMeshEltIndex
                For y As Integer = 0 To EMod.MeshProperties.KeyPntsY.Count - 1
                    Dim yi As Integer = EMod.MeshProperties.KeyPntsY(y).FirstMeshEltIndex
                    For z As Integer = 0 To EMod.MeshProperties.KeyPntsZ.Count - 1
                        Dim zi As Integer = EMod.MeshProperties.KeyPntsZ(z).FirstMeshEltIndex
                        Dim s2dx As GlbSolid2D.Solid2dElt = s2dinfo.Elm2DMshX(xi, yi, zi)
                        Dim s2dy As GlbSolid2D.Solid2dElt = s2dinfo.Elm2DMshY(xi, yi, zi)
                        Dim s2dz As GlbSolid2D.Solid2dElt = s2dinfo.Elm2DMshZ(xi, yi, zi)
                        ' Only non-conductive plate elements mark a face. Conductive plates leave
                        ' the neighbouring cells connected.
                        If s2dx IsNot Nothing AndAlso Not s2dx.mat.IsElecConductor Then
                            ResXGrid(x, y - 1, z - 1) = 1
                        End If
                        If s2dy IsNot Nothing AndAlso Not s2dy.mat.IsElecConductor Then
                            ResYGrid(x - 1, y, z - 1) = 1
                        End If
                        If s2dz IsNot Nothing AndAlso Not s2dz.mat.IsElecConductor Then
                            ResZGrid(x - 1, y - 1, z) = 1
                        End If
                    Next
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' This routine returns True if a wire element (or blk elt) at position x1,y1,z1 should have a resistor present 
    ''' between its surface and the side (x2,y2,z2) supplied.  
    ''' </summary>
    ''' <param name="x1"></param>
    ''' <param name="y1"></param>
    ''' <param name="z1"></param>
    ''' <param name="x2"></param>
    ''' <param name="y2"></param>
    ''' <param name="z2"></param>
    ''' <param name="solidName">The main dielectric surrounding the conductive section</param>
    ''' <param name="solList">List of solids that have led to the current solid in this group described by its name solidName</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function EltsNeedRes(x1 As Integer, y1 As Integer, z1 As Integer, x2 As Integer, y2 As Integer, z2 As Integer,
                               solidName As String, solList As List(Of GlbGeom.Solid)) As Boolean
        ' A missing block in the neighbour cell means no resistance there.
        Dim blk As GlbBlk.Block = GlbGeom.BlockGrid(x2, y2, z2)
        If blk IsNot Nothing Then
            ' True only when the neighbour cell has a block from a different solid, is conductive
            ' (nonzero CondGrid), and its solid's name appears in solList. Solids are matched by
            ' name, not by reference.
            If blk.Solid.Name <> solidName AndAlso CondGrid(x2, y2, z2) Then
                For Each sol In solList
                    If sol.Name = blk.Solid.Name Then
                        Return True
                    End If
                Next
            End If
        End If
        Return False
    End Function

#End Region
#Region "This will count up the number of indexes found here."

    'Checks the adjacent locations around a specified x,y,z element for a common group number.
    'If group number is found that does not match that of current location, all elements with group number are changed
    'changed to the number of the current location.
    'Then the current location value is changed to the number of the current location.
    Private Sub checkAdjLocations(x_ As Integer, y_ As Integer, z_ As Integer, grpNum_ As Integer, depth As Integer)
        ' A StackOverflowException cannot be caught in .NET, so recursion is capped at 1500 levels
        ' with an ArgumentException instead. CalcGroupedCondGrid catches it and restarts from the
        ' seed. Removing this cap would let a large connected region end the process.
        If depth >= 1500 Then Throw New ArgumentException("Too deep into recursion")
        Dim xInd As Integer, yInd As Integer, zInd As Integer

        'List(Of Integer) to work with before putting everything into 
        lstGrpNums.Clear() 'List(Of Integer) will hold group numbers found in adjacent locations
        'Find any current groups nearby
        '1. check for an existing number at the - neighbor xyz location
        xInd = x_ - 1
        If xInd >= 0 AndAlso CondGrid(xInd, y_, z_) > 0 Then

            ' Only already-grouped neighbours (>0) from a different merged group, with no
            ' resistance between, are collected. For a minus-side neighbour the face is stored at
            ' the neighbour's index (x_-1); for a plus-side neighbour it is stored at x_ itself.
            If (GrpAssocs(CondGrid(xInd, y_, z_)) <> GrpAssocs(grpNum_)) AndAlso
               (ResXGrid(xInd, y_, z_) <> 1) AndAlso Not lstGrpNums.Contains(CondGrid(xInd, y_, z_)) Then
                lstGrpNums.Add(CondGrid(xInd, y_, z_))
            End If
        End If
        '2. check for an existing number at the - neighbor xyz location
        yInd = y_ - 1
        If yInd >= 0 AndAlso CondGrid(x_, yInd, z_) > 0 Then

            If (GrpAssocs(CondGrid(x_, yInd, z_)) <> GrpAssocs(grpNum_)) AndAlso
                (ResYGrid(x_, yInd, z_) <> 1) AndAlso Not lstGrpNums.Contains(CondGrid(x_, yInd, z_)) Then
                lstGrpNums.Add(CondGrid(x_, yInd, z_))
            End If
        End If
        '3.check for an existing number at the - neighbor xyz location
        zInd = z_ - 1
        If zInd >= 0 AndAlso CondGrid(x_, y_, zInd) > 0 Then

            If (GrpAssocs(CondGrid(x_, y_, zInd)) <> GrpAssocs(grpNum_)) AndAlso
               (ResZGrid(x_, y_, zInd) <> 1) AndAlso Not lstGrpNums.Contains(CondGrid(x_, y_, zInd)) Then
                lstGrpNums.Add(CondGrid(x_, y_, zInd))
            End If
        End If
        '4. check for an existing number at the + neighbor xyz location
        xInd = x_ + 1
        If xInd <= CGridxMax AndAlso CondGrid(xInd, y_, z_) > 0 Then

            If (GrpAssocs(CondGrid(xInd, y_, z_)) <> GrpAssocs(grpNum_)) AndAlso
               (ResXGrid(x_, y_, z_) <> 1) AndAlso Not lstGrpNums.Contains(CondGrid(xInd, y_, z_)) Then
                lstGrpNums.Add(CondGrid(xInd, y_, z_))
            End If
        End If
        '5. check for an existing number at the + neighbor xyz location
        yInd = y_ + 1
        If yInd <= CGridyMax AndAlso CondGrid(x_, yInd, z_) > 0 Then

            If (GrpAssocs(CondGrid(x_, yInd, z_)) <> GrpAssocs(grpNum_)) AndAlso
                (ResYGrid(x_, y_, z_) <> 1) AndAlso Not lstGrpNums.Contains(CondGrid(x_, yInd, z_)) Then
                lstGrpNums.Add(CondGrid(x_, yInd, z_))
            End If
        End If
        '6.check for an existing number at the + neighbor xyz location
        zInd = z_ + 1
        If zInd <= CGridzMax AndAlso CondGrid(x_, y_, zInd) > 0 Then

            If (GrpAssocs(CondGrid(x_, y_, zInd)) <> GrpAssocs(grpNum_)) AndAlso
                (ResZGrid(x_, y_, z_) <> 1) AndAlso Not lstGrpNums.Contains(CondGrid(x_, y_, zInd)) Then
                lstGrpNums.Add(CondGrid(x_, y_, zInd))
            End If
        End If

        'If a previous group number exists for an adjacent point (x_,y_,z_) to
        'an existing group number, then lets find what the current groups are
        'for those adjacent locations, and then link them to the current group of grouped elements near x_,y_,z_
        'We will set the first level of group numbers to the current number (grpNum_) and then let the main run continue
        'and once the entire array is completed, the data will automatically be correct (since all of the rest of the
        'correct numbers will be set according to each of the linked numbers in this array)
        If lstGrpNums.Count > 0 Then
            'A condition number exists adjacent to the x,y,z element here, so connect the condition group numbers together
            'by finding where the Assoc Array has the highest number and adjusting all those numbers to the current/new number.
            'Doing this will leave empty gaps in the numbers but grouping information is available to see which numbers have
            'been lumped together
            For Each adjAssoc_ In lstGrpNums
                Dim associd As Integer = GrpAssocs(adjAssoc_) 'Current association value for a specified number (adjAssoc_) other than current number (grpNum_)
                ' Every entry holding the neighbour's association id is rewritten to this group's
                ' id, which merges whole groups at once. Example: GrpAssocs = [0,1,2,3], and a
                ' cell of group 3 touches group 1. Then associd = 1 and the list becomes
                ' [0,3,2,3]. Unused ids are left as gaps.
                For ar_ = 0 To GrpAssocs.Count - 1
                    If GrpAssocs(ar_) = associd Then
                        GrpAssocs(ar_) = GrpAssocs(grpNum_)
                    End If
                Next
            Next
        End If
        ' The cell is labelled only after merging finishes. lstGrpNums is one shared field that
        ' every recursive call clears, so all merging from this call must be done before the
        ' recursion below starts.
        CondGrid(x_, y_, z_) = grpNum_

        'Now Recursively call it as long as you need !!Check the adjacent 6 locations
        'DO NOT Recall this subroutine if there is a large resistance between mesh elts
        'Should be able to coalesce more than 6 neighbors
        '1. check for an adjacent non-group element in the neighbor xyz location
        xInd = x_ - 1
        ' Recursion only enters cells still at -1 and never crosses a face marked 1. Cells that
        ' are already grouped are handled by the merge above, not by recursion.
        If xInd >= 0 AndAlso CondGrid(xInd, y_, z_) = -1 AndAlso ResXGrid(xInd, y_, z_) <> 1 Then
            checkAdjLocations(xInd, y_, z_, grpNum_, depth + 1)
        End If
        '2. check for an adjacent non-group element in the neighbor xyz location
        yInd = y_ - 1
        If yInd >= 0 AndAlso CondGrid(x_, yInd, z_) = -1 AndAlso ResYGrid(x_, yInd, z_) <> 1 Then
            checkAdjLocations(x_, yInd, z_, grpNum_, depth + 1)
        End If
        '3. check for an adjacent non-group element in the neighbor xyz location
        zInd = z_ - 1
        If zInd >= 0 AndAlso CondGrid(x_, y_, zInd) = -1 AndAlso ResZGrid(x_, y_, zInd) <> 1 Then
            checkAdjLocations(x_, y_, zInd, grpNum_, depth + 1)
        End If

        '4. check for an adjacent non-group element in the neighbor xyz location
        xInd = x_ + 1
        If xInd <= CGridxMax AndAlso CondGrid(xInd, y_, z_) = -1 AndAlso ResXGrid(x_, y_, z_) <> 1 Then
            checkAdjLocations(xInd, y_, z_, grpNum_, depth + 1)
        End If
        '5. check for an adjacent non-group element in the neighbor xyz location
        yInd = y_ + 1
        If yInd <= CGridyMax AndAlso CondGrid(x_, yInd, z_) = -1 AndAlso ResYGrid(x_, y_, z_) <> 1 Then
            checkAdjLocations(x_, yInd, z_, grpNum_, depth + 1)
        End If
        '6. check for an adjacent non-group element in the neighbor xyz location
        zInd = z_ + 1
        If zInd <= CGridzMax AndAlso CondGrid(x_, y_, zInd) = -1 AndAlso ResZGrid(x_, y_, z_) <> 1 Then
            checkAdjLocations(x_, y_, zInd, grpNum_, depth + 1)
        End If
    End Sub
    ''' <summary>
    ''' Calculate the Groups for the Conductive Grid.  
    ''' To do this we start with each element and follow it until all conductive elements that can be connected are connected
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CalcGroupedCondGrid() As Integer
        'Condgrid is already set up, so just use the maximum of each of the indexes (no + 2)  !Set the maxes of the grid
        CGridxMax = CondGrid.GetUpperBound(0)
        ' checkAdjLocations bounds its plus-side neighbours with these three maxima, so they must
        ' be set before any grouping starts.
        CGridyMax = CondGrid.GetUpperBound(1)
        CGridzMax = CondGrid.GetUpperBound(2)

        'Now Set Associations so that we can track where all the groups are grouped together
        GrpAssocs = New List(Of Integer)()
        ' Entry 0 keeps list index equal to group number. Group 0 means empty.
        GrpAssocs.Add(0) 'Start by adding the first condition value of 0
        Dim grpCount As Integer = 1 'zero is the empty/uninitialized group number, so set up to group one

        'Now populate the array with all zerosBy 
        'going through each l;ocation and adding unchecked group numbers that are > 0
        'If a previous group number exists for an adjacent point (xInd,yInd,zInd) to
        'an existing group number, then lets find what the current grounps are for those adjacent locations, 
        'and then link them to the current group of grouped elements near xInd,yInd,zInd


        'THIS HAS BEEN TILL AT LEAST NOV 13, 2012 In [array] referring to the adjacent location that are added to the list, of type integer [array](index to be checked)
        'list(countB) should be shared with all other elements (none of which are checked, since that was always done at the bottom of the loop

        'Which only is added to if the value x,y,z is >1.  Let's try searching from low to high so that the first number encountered
        'creates all of the following values of that same number.  Then when we encounter the next number, we only have to check adjacent to x,y,z +1
        'locations for neighboring numbers.  This should fix the problem (even though slow, and is also supposed to be recursive according to the AWR
        'document (but if you go solely with the low to high main array search, adjacent values should start with the whole group containing 
        'the lowest number in the group)
        'This will hopefully fix the problem below:
        '2. you count adjacent locations for everything else, but it only applies to everything except for the new numbers that come up in the chain of adjacent
        'locations above. I need to have one routine that processes everything (including chains of numbers adjacent to a specified number.  That way I shouldn't 
        'have to count so many extra numbers.
        For x As Integer = 0 To CGridxMax
            Try

                ' This pass fills 0 to 50 of the progress bar. Example: CGridxMax = 200, x = 100
                ' gives Floor(100 * 0.25) = 25. Failures from ReportProgress are swallowed so
                ' grouping is never stopped by progress reporting.
                BackgroundWorker1.ReportProgress(Floor(x * (50 / CGridxMax)))
            Catch ex As Exception

            End Try
            For y As Integer = 0 To CGridyMax
                For z As Integer = 0 To CGridzMax
                    ' Only -1 cells start a new group. Cells labelled by an earlier seed's
                    ' recursion are passed over, so the scan from low to high indexes seeds each
                    ' region once, unless the depth cap split it.
                    If CondGrid(x, y, z) = -1 Then
                        ' Adding before the call gives GrpAssocs(grpCount) the slot
                        ' checkAdjLocations reads. While a seed is processed, GrpAssocs.Count is
                        ' grpCount + 1.
                        GrpAssocs.Add(grpCount)
                        Dim gotit As Boolean = True
                        While gotit = True
                            Try
                                ' When the depth cap throws, the seed is tried again from depth 0.
                                ' Each failed pass has already labelled up to 1500 cells, so the
                                ' retries end. Cells left at -1 behind those labels are reached
                                ' later by the outer scan as new seeds, and are joined back
                                ' through GrpAssocs when they touch labelled neighbours.
                                checkAdjLocations(x, y, z, grpCount, 0)
                                gotit = False
                            Catch expArgEx As ArgumentException
                                'if stack was overflowed, catch it and then run again!
                            End Try
                        End While
                        grpCount += 1 'Move the group number up for the next found position
                    End If
                Next
            Next
        Next

        ' Group numbers used are 1 to grpCount - 1. Several may map to the same merged group, so
        ' this is an upper bound, not the count of distinct groups.
        Return grpCount 'This is the potential number of total groups, not simply the total number of groups
    End Function

#End Region 'This will count up the number of indexes found here.

    ''' <summary>
    ''' Try to get a condition group from within ConductivitGroups using grid xyz indexes as a starting point.
    ''' Use the on border bools to determine if we should check the neighboring locations.
    ''' Of the neighboring locations, only the positive neighbors are needed to perhaps find connectivity
    ''' which would lead to it being assigned an actual condition group number, instead of - 1 (and all of the linked -1
    ''' numbers adjacent to any of the coordinates of those that have been previously assigned numbers.  If 0, then no found group
    ''' connections were found
    ''' </summary>
    ''' <param name="xInd">indicated locations here have not yet been assigned a group number</param>
    ''' <param name="yInd">indicated locations here have not yet been assigned a group number</param>
    ''' <param name="zInd">indicated locations here have not yet been assigned a group number</param>
    ''' <param name="xOnBorder"></param>
    ''' <param name="yOnBorder"></param>
    ''' <param name="zOnBorder"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function TryToGetCondGroup(xInd As Integer, yInd As Integer, zInd As Integer, xOnBorder As Boolean, yOnBorder As Boolean, zOnBorder As Boolean) As Integer
        'Check the number to the  xInd+1,yInd,zInd for a group number
        'First check the + Resistance Grids to see if the resistance grid is resistive (if so return 0)
        '**************************************************
        '... if we want to do surface area like before then we will need some adaption here
        '**************************************************
        'check to see if the location in question is on the border and if not, don't go beyond the end of an array
        If CondGrid.GetUpperBound(0) < xInd + 1 Then
            ' The OnBorder flags act as permission to look in the plus direction. They are cleared
            ' where index + 1 would pass the array's upper bound, so no neighbour read goes out of
            ' range.
            xOnBorder = False
        End If
        If CondGrid.GetUpperBound(1) < yInd + 1 Then
            yOnBorder = False
        End If
        If CondGrid.GetUpperBound(2) < zInd + 1 Then
            zOnBorder = False
        End If

        'Now do the real check
        If xOnBorder Then
            'first check x shifted up 1 element (remember here that the value is always positive, so it is never i for a current unassigned location )
            If CondGrid(xInd + 1, yInd, zInd) <> 0 Then
                ' The first nonzero plus-side neighbour in this fixed order wins, diagonals
                ' included. Because the test is <> 0, an ungrouped -1 can also be returned. 0
                ' means none was found.
                Return CondGrid(xInd + 1, yInd, zInd)
                'Second, shift up y and stay on x positive
            ElseIf yOnBorder Then
                If CondGrid(xInd, yInd + 1, zInd) <> 0 Then
                    Return CondGrid(xInd, yInd + 1, zInd)
                    'third, y positive from x positive
                ElseIf CondGrid(xInd + 1, yInd + 1, zInd) <> 0 Then
                    Return CondGrid(xInd + 1, yInd + 1, zInd)
                    'fourth, z positive from x&y positive
                ElseIf zOnBorder Then
                    If CondGrid(xInd, yInd, zInd + 1) <> 0 Then
                        Return CondGrid(xInd, yInd, zInd + 1)
                    ElseIf CondGrid(xInd + 1, yInd, zInd + 1) <> 0 Then
                        Return CondGrid(xInd + 1, yInd, zInd + 1)
                        'fifth, z positive from y positive (x already done)
                    ElseIf CondGrid(xInd, yInd + 1, zInd + 1) <> 0 Then
                        Return CondGrid(xInd, yInd + 1, zInd + 1)
                    ElseIf CondGrid(xInd + 1, yInd + 1, zInd + 1) <> 0 Then
                        Return CondGrid(xInd + 1, yInd + 1, zInd + 1)
                    End If
                End If
                'or only fourth, z positive from  x positive
            ElseIf zOnBorder Then
                If CondGrid(xInd, yInd, zInd + 1) <> 0 Then
                    Return CondGrid(xInd, yInd, zInd + 1)
                ElseIf CondGrid(xInd + 1, yInd, zInd + 1) <> 0 Then
                    Return CondGrid(xInd + 1, yInd, zInd + 1)
                End If
            End If
        ElseIf yOnBorder Then
            If CondGrid(xInd, yInd + 1, zInd) <> 0 Then
                Return CondGrid(xInd, yInd + 1, zInd)
                'third, z positive from y positive
            ElseIf zOnBorder Then
                If CondGrid(xInd, yInd, zInd + 1) <> 0 Then
                    Return CondGrid(xInd, yInd, zInd + 1)
                ElseIf CondGrid(xInd, yInd + 1, zInd + 1) <> 0 Then
                    Return CondGrid(xInd, yInd + 1, zInd + 1)
                End If
            End If
        ElseIf zOnBorder Then
            If CondGrid(xInd, yInd, zInd + 1) <> 0 Then
                Return CondGrid(xInd, yInd, zInd + 1)
            End If
        End If
        'Else for security, if zero resistance is not indicated, (on a grid point) don't indicate a true return this subroutine
        Return 0


    End Function

End Class
