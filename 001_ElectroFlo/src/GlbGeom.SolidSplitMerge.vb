' Reshapes the blocks and solids of the geometry model: it rebuilds a solid as merged boxes on the
' mesh key-point grid, splits solids into groups that the conductor post-processing form reports,
' merges several solids into the first one named, and removes a surface, solid or block from a
' boundary condition's list. ReTranslate and split_disconnected_solids share one greedy sweep:
' they grow each box along X, then Y, then Z, zero each consumed cell, and turn the box's cell
' ends into key-point coordinates for a new block. split_disconnected_solids depends on shared
' state. It fills lstBlksForMatGrid before frmCndPost loads its connection data, and it has to
' reload that data after creating blocks. The remove_* helpers rebuild a space-separated name list
' without one item and pass it to the matching BC modify routine.
Option Strict Off
Option Explicit On

Imports ElectroFlo.BCConvection
Imports ElectroFlo.BCCurrent
Imports ElectroFlo.BCHeatExchanger
Imports ElectroFlo.BCHeatedVolume
Imports ElectroFlo.BCHeatFlux
Imports ElectroFlo.BCPointSource
Imports ElectroFlo.BCPorosity
Imports ElectroFlo.BCRadiation
Imports ElectroFlo.BCResist
Imports ElectroFlo.BCTemp
Imports ElectroFlo.BCVoltage
Imports ElectroFlo.GlbBC

Partial Module GlbGeom
	
	Partial Public Class Solid
        Inherits EFlo_Object

		''' <summary>
		''' Replaces this solid's blocks with a small set of axis-aligned boxes covering the same
		''' key-point cells. A solid with one block is left unchanged.
		''' </summary>
		Public Sub ReTranslate()
			If Components.Count > 1 Then
                Dim P_Region As New List(Of Region)
				Dim X1_u, X2_u, Y1_u, Y2_u, Z1_u, Z2_u As Double
				X1_u = Xmin()
				X2_u = Xmax()
				Y1_u = Ymin()
				Y2_u = Ymax()
				Z1_u = Zmin()
				Z2_u = Zmax()
				
				Dim IDX1_u, IDX2_u, IDY1_u, IDY2_u, IDZ1_u, IDZ2_u As Integer
				' Key indices name key points, and a cell lies between key points n and n+1. The
				' lower index is the first cell of the bounding box. The upper key point minus
				' one, set on the next line, is the last cell.
				IDX1_u = GlbModelE.EMod.MeshProperties.KeyPntsX.IndexOf(GlbDefinition.User.getKeyPtOfLocation(X1_u, GlbModelE.EMod.MeshProperties.KeyPntsX))
				IDX2_u = GlbModelE.EMod.MeshProperties.KeyPntsX.IndexOf(GlbDefinition.User.getKeyPtOfLocation(X2_u, GlbModelE.EMod.MeshProperties.KeyPntsX)) - 1
				IDY1_u = GlbModelE.EMod.MeshProperties.KeyPntsY.IndexOf(GlbDefinition.User.getKeyPtOfLocation(Y1_u, GlbModelE.EMod.MeshProperties.KeyPntsY))
				IDY2_u = GlbModelE.EMod.MeshProperties.KeyPntsY.IndexOf(GlbDefinition.User.getKeyPtOfLocation(Y2_u, GlbModelE.EMod.MeshProperties.KeyPntsY)) - 1
				IDZ1_u = GlbModelE.EMod.MeshProperties.KeyPntsZ.IndexOf(GlbDefinition.User.getKeyPtOfLocation(Z1_u, GlbModelE.EMod.MeshProperties.KeyPntsZ))
				IDZ2_u = GlbModelE.EMod.MeshProperties.KeyPntsZ.IndexOf(GlbDefinition.User.getKeyPtOfLocation(Z2_u, GlbModelE.EMod.MeshProperties.KeyPntsZ)) - 1
				
				Dim i, j, k As Integer
				
				' These are the upper bounds of GRID, so a box spanning four X cells gives i = 3
				' and GRID(0..3, …).
				i = IDX2_u - IDX1_u
				j = IDY2_u - IDY1_u
				k = IDZ2_u - IDZ1_u
				
				Dim GRID(,,) As Short
				ReDim GRID(i, j, k)
				
				Dim CurrentB As Block
				' Every component block marks its cells -1, shifted so the bounding-box corner is
				' cell (0,0,0). Overlapping blocks mark the same cell twice, which does not change
				' the result.
				For Each CurrentB In Components.Values
					Dim X_l, Y_l, Z_l As Integer
					For X_l = CurrentB.getX1KeyIndex - IDX1_u To CurrentB.getX2KeyIndex - IDX1_u - 1
						For Y_l = CurrentB.getY1KeyIndex - IDY1_u To CurrentB.getY2KeyIndex - IDY1_u - 1
							For Z_l = CurrentB.getZ1KeyIndex - IDZ1_u To CurrentB.getZ2KeyIndex - IDZ1_u - 1
								GRID(X_l, Y_l, Z_l) = -1
							Next 
						Next 
					Next 
				Next 
				
				Dim T, B, L As Integer
				' Scans X outermost, then Y, with Z innermost. The first marked cell found becomes
				' the corner of a new box.
				For L = 0 To GRID.GetUpperBound(0)
					For B = 0 To GRID.GetUpperBound(1)
						For T = 0 To GRID.GetUpperBound(2)
							If GRID(L, B, T) <> 0 Then
								' Assigning False stores 0 in the Short array. Later tests against
								' False therefore mean "cell empty or already used".
								GRID(L, B, T) = False
								Dim TL, BL, LL As Integer
								Dim YEnd, ZEnd As Integer
								BL = L
								YEnd = B
								ZEnd = T
								
								' Grows the box along X until an empty or used cell appears. BL
								' ends as the last X cell included.
								For TL = L + 1 To GRID.GetUpperBound(0)
									If GRID(TL, B, T) = False Then
										Exit For
									Else
										BL = TL
										GRID(TL, B, T) = False
									End If
								Next TL
								
								Dim Flag As Boolean
								Flag = False
								' Adds one Y row at a time, but only if every X cell from L to BL
								' in that row is still marked. Example: cells (0,0), (1,0) and
								' (0,1) form an L. Row 1 fails at (1,1), so the first box is x
								' 0–1, y 0, and (0,1) later becomes a second box.
								For LL = B + 1 To GRID.GetUpperBound(1)
									Dim XRC As Integer
									For XRC = L To BL
										If GRID(XRC, LL, T) = False Then
											Flag = True
											Exit For
										End If
									Next XRC
									If Flag Then
										Flag = False
										Exit For
									End If
									YEnd = LL
									For XRC = L To BL
										GRID(XRC, LL, T) = False
									Next XRC
								Next LL
								
								
								' Adds a whole Y-by-X slab at a time along Z on the same rule.
								' Flag is False here, because it is reset whenever the Y loop
								' exits early.
								For TL = T + 1 To GRID.GetUpperBound(2)
									Dim XRC, YRC As Integer
									For XRC = B To YEnd
										For YRC = L To BL
											If GRID(YRC, XRC, TL) = False Then
												Flag = True
												Exit For
											End If
										Next YRC
										If Flag Then Exit For
									Next XRC
									If Flag Then
										Flag = False
										Exit For
									End If
									
									ZEnd = TL
									For XRC = B To YEnd
										For YRC = L To BL
											GRID(YRC, XRC, TL) = False
										Next YRC
									Next XRC
								Next TL
								
								
								'\\\ Creates a new region
								Dim X1, Y1, Z1, X2, Y2, Z2 As Double
								' Cell indices go back to absolute key indices. The far face uses
								' the key point one past the last cell. Example: L = 0 and BL = 2
								' with IDX1_u = 5 give X from KeyPntsX(5) to KeyPntsX(8).
								X1 = GlbModelE.EMod.MeshProperties.KeyPntsX(L + IDX1_u).XK
								X2 = GlbModelE.EMod.MeshProperties.KeyPntsX(BL + IDX1_u + 1).XK
								Y1 = GlbModelE.EMod.MeshProperties.KeyPntsY(B + IDY1_u).XK
								Y2 = GlbModelE.EMod.MeshProperties.KeyPntsY(YEnd + IDY1_u + 1).XK
								Z1 = GlbModelE.EMod.MeshProperties.KeyPntsZ(T + IDZ1_u).XK
								Z2 = GlbModelE.EMod.MeshProperties.KeyPntsZ(ZEnd + IDZ1_u + 1).XK
                                Dim R_Region As New Region(X1, Y1, Z1, X2, Y2, Z2)
                                P_Region.Add(R_Region)
							End If
						Next 
					Next 
				Next 
				
                ' Only 3D blocks are deleted. They are gathered into a separate list first, so
                ' Components is not enumerated while blocks are deleted.
                Dim lstBlocks As New List(Of Block)
                For Each CurrentB In Components.Values
                    If CurrentB.direction2D = Direction2DEnum.ThreeD Then lstBlocks.Add(CurrentB)
                Next
                For I = lstBlocks.Count - 1 To 0 Step -1
                    lstBlocks(I).Delete()
                Next

                Dim CurrentR As Region
                Dim CurrentBlk As Block
                ' Each region becomes a block created under this solid's name, so the solid ends
                ' up with one block per box.
                For Each CurrentR In P_Region
                    CurrentBlk = New Block
                    CurrentBlk.create_block(Name, 0, CurrentR.X1, CurrentR.Y1, CurrentR.Z1, CurrentR.X2, CurrentR.Y2, CurrentR.Z2, "False", "Global", "", "0", "0", True)
                Next 
			End If
		End Sub
		''' <summary>
		''' Splits the named solids so that each conductor group from frmCndPost gets its own solid,
		''' named after the first solid given, an underscore and the group number.
		''' </summary>
		Public Sub split_disconnected_solids(ByVal NameStr_ As String)
			'This function splits the passed solid into disconnected groups of blocks
			GlbDefinition.User.incMultiFuncLevel()
			' NameStr_ holds space-separated solid names. Repeated spaces produce no empty names.
			Dim strSplit() As String = NameStr_.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
			
			
			' lstBlksForMatGrid must hold the blocks of every named solid before the conductor
			' form loads. Its grid and group lists are built from these blocks.
			If lstBlksForMatGrid Is Nothing Then
				lstBlksForMatGrid = New List(Of Block)
			Else
				lstBlksForMatGrid.Clear()
			End If
			
			For sol As Integer = 0 To strSplit.Length - 1
				Dim SolStr As String = strSplit(sol)
				Dim sldIn As Solid = GlbModelE.EMod.Solid_GetByName(SolStr)
				For Each blkIn As Block In sldIn.Components.Values
					lstBlksForMatGrid.Add(blkIn)
				Next
			Next
			
			InitializeTabForm(FormEnum.CndPost, TabFrmCndPost)
			frmCndPost.LoadElectricalConnection(True, False)
			
			Dim lstSldNms As New List(Of String)     'list of Block Names
			Dim lstElCndt As New List(Of Integer)  'list of Blocks electrical conductor
			frmCndPost.setLstGrpNums()
			' getCndBlks fills lstSldNms with block names and lstElCndt with a group number at the
			' same index.
			frmCndPost.getCndBlks(lstSldNms, lstElCndt, frmCndPost.lstGrpNums)
			
			Dim lstBlksIn As New List(Of Block)
			For Each BlkStrIn As String In lstSldNms   'for each block name in the group from SelBlkGrid
				Dim blkIn As Block
				Dim blnBlkFound As Boolean = False
				blkIn = GlbDefinition.User.getBlockFromName(BlkStrIn)
				' Only 3D blocks are cut. For each one, the scan below is bounded to that block's
				' own key-index range.
				If blkIn.direction2D = Direction2DEnum.ThreeD Then  'only solid blocks
					Dim TS, BS, LS As Integer
					TS = blkIn.getZ1KeyIndex
					BS = blkIn.getX1KeyIndex
					LS = blkIn.getY1KeyIndex
					
					Dim BE, TE, LE As Integer
					TE = blkIn.getZ2KeyIndex - 1
					BE = blkIn.getX2KeyIndex - 1
					LE = blkIn.getY2KeyIndex - 1
					
					Dim T, B, L As Integer
					For T = TS To TE
						For L = LS To LE
							For B = BS To BE
								' CondGrid is indexed by absolute key cell (X, Y, Z) and holds a
								' nonzero group number for conductor cells. This scan runs Z
								' outermost and X innermost.
								If frmCndPost.CondGrid(B, L, T) <> 0 Then
									'make a new block for this location
									'find the extent of this block
									
									Dim TL, BL, LL, KOND As Integer
									Dim YEnd, ZEnd As Integer
									BL = B
									YEnd = L
									ZEnd = T
									' KOND is the group of the start cell. A box grows only
									' through cells with that same value, so each new block holds
									' cells of one group.
									KOND = frmCndPost.CondGrid(B, L, T)
									frmCndPost.CondGrid(B, L, T) = 0
									'x direction
									For TL = B + 1 To BE
										' A different group, or a cell already zeroed by an
										' earlier box, stops growth along X.
										If frmCndPost.CondGrid(TL, L, T) <> KOND Then Exit For
										BL = TL
										frmCndPost.CondGrid(TL, L, T) = 0
									Next TL
									
									'Y direction
									Dim blnFlg As Boolean = False
									For LL = L + 1 To LE
										For XRC As Integer = B To BL
											If frmCndPost.CondGrid(XRC, LL, T) <> KOND Then
												blnFlg = True
												Exit For
											End If
										Next XRC
										If blnFlg Then
											Exit For
										End If
										YEnd = LL
										For XRC As Integer = B To BL
											frmCndPost.CondGrid(XRC, LL, T) = 0
										Next XRC
									Next LL
									
									'Z direction
									Dim blnFlg2 As Boolean = False
									' The Z growth checks the whole Y-by-X face at each new layer
									' and stops at the first mismatch, as the Y step does with
									' rows.
									For TL = T + 1 To TE
										For YRC As Integer = L To YEnd
											For XRC As Integer = B To BL
												If frmCndPost.CondGrid(XRC, YRC, TL) <> KOND Then
													blnFlg2 = True
													Exit For
												End If
											Next XRC
											If blnFlg2 Then Exit For
										Next YRC
										If blnFlg2 Then
											Exit For
										End If
										ZEnd = TL
										For YRC As Integer = L To YEnd
											For XRC As Integer = B To BL
												frmCndPost.CondGrid(XRC, YRC, TL) = 0
											Next XRC
										Next YRC
									Next TL
									
									'create new block
									Dim blkOut As New Block
									Dim BR, BT, BL1, BRT, BTT, BLT As Double
									' Box ends become coordinates in the same way as in
									' ReTranslate. Each new block is created in the original
									' block's solid.
									BR = GlbModelE.EMod.MeshProperties.KeyPntsX(B).XK
									BRT = GlbModelE.EMod.MeshProperties.KeyPntsX(BL + 1).XK
									BL1 = GlbModelE.EMod.MeshProperties.KeyPntsY(L).XK 'back left 1
									BTT = GlbModelE.EMod.MeshProperties.KeyPntsY(YEnd + 1).XK ' back left tt
									BT = GlbModelE.EMod.MeshProperties.KeyPntsZ(T).XK
									BLT = GlbModelE.EMod.MeshProperties.KeyPntsZ(ZEnd + 1).XK
									blkOut.create_block(blkIn.Solid.Name, 0, BR, BL1, BT, BRT, BTT, BLT, "False", "Global", "", "0", "0", True)
									blnBlkFound = True
								End If
							Next B
						Next L
					Next T
					' The original block is deleted only if at least one replacement box was
					' created. A block with no grouped cells is kept.
					If blnBlkFound Then blkIn.Delete()
				End If
			Next BlkStrIn
			
			'now organize the block groups with thier new solids based on the shared materials
			'set solids and groupnums
			Dim matName As String = ""
			
			'code to set a block list so the material grid can function
			'function takes list of solids but the solid is gone
			'set material grid list to desired blocks
			lstBlksForMatGrid.Clear()
			' The original blocks were replaced and CondGrid was zeroed during the scan, so the
			' block list and connection data are rebuilt from the solids' current blocks.
			For sol As Integer = 0 To strSplit.Length - 1
				Dim SolStr As String = strSplit(sol)
				Dim sldIn As Solid = GlbModelE.EMod.Solid_GetByName(SolStr)
				For Each blkIn As Block In sldIn.Components.Values
					lstBlksForMatGrid.Add(blkIn)
				Next
			Next
			
			frmCndPost.LoadElectricalConnection(True, False)
			' 0 - list of block names in spreadsheet; 1 - list of block group numbers
			lstSldNms.Clear()
			lstElCndt.Clear()
			frmCndPost.setLstGrpNums()
			frmCndPost.getCndBlks(lstSldNms, lstElCndt, frmCndPost.lstGrpNums)
			
			'set numbers
			Dim prtName As String
			prtName = "Default"
            ' Material and part for the new solids are taken from the first listed block's solid.
            ' With no listed blocks, matName stays empty and the part is "Default".
            If lstSldNms.Count > 0 Then
                Dim blkTest As Block = GlbDefinition.User.getBlockFromName(lstSldNms.Item(0))
                matName = blkTest.Solid.mat.Name
                prtName = blkTest.Solid.PartPtr.Name

            End If

            Dim SolStr_uh As String = ""
			' Both branches give the same prefix. For names "Box Lid", group 3 becomes solid
			' "Box_3".
			If strSplit.Length > 1 Then
				SolStr_uh = strSplit(0) & "_"
			Else
				SolStr_uh = strSplit(0) & "_"
			End If
			
			' One solid is created per group number not already in Solids_Dict. Repeated group
			' numbers are skipped by the ContainsKey test.
			For Each sn As Integer In lstElCndt
				If Not GlbModelE.EMod.Solids_Dict.ContainsKey(SolStr_uh & sn) Then
					Dim sldOut As New GlbGeom.Solid_Imported
					sldOut.Create_solid_helper(SolStr_uh & sn, "Global", matName, prtName, "", "Model", "True", "False", 0, 0, 0, "True", "0", "", False)
				End If
			Next
			
			For iblk As Integer = 0 To lstSldNms.Count - 1
				Dim BlkStrIn As String = lstSldNms.Item(iblk)
				Dim blkIn As Block = GlbDefinition.User.getBlockFromName(BlkStrIn)
				Dim nstr, nstr_sm As String
				nstr = blkIn.Solid.Name
                ' The block's group is read at the same index iblk, which relies on lstSldNms and
                ' lstElCndt being paired.
                Dim dictsld As GlbGeom.Solid = GlbModelE.EMod.Solids_Dict(SolStr_uh & lstElCndt.Item(iblk))
				' The new block ID starts at the component count and is increased until it is
				' unused. Example: IDs 1 and 2 give a count of 2, which is taken, so the new ID is
				' 3.
				Dim mBlk As Integer = dictsld.Components.Count
				If dictsld.Components.ContainsKey(mBlk) Then
					Do
						mBlk += 1
					Loop Until dictsld.Components.ContainsKey(mBlk) = False
				End If
				' The block is taken out of its old solid first, and an old solid left empty is
				' deleted. Only then is the block reassigned and keyed under its new ID.
				blkIn.Solid.Components.Remove(blkIn.ID)
				If blkIn.Solid.Components.Count = 0 Then
					blkIn.Solid.delete_solid(blkIn.Solid.Name)
				End If
				
				blkIn.Solid = dictsld
				blkIn.ID = mBlk
				dictsld.Components.Add(mBlk, blkIn)
			Next
			GlbDefinition.User.decMultiFuncLevel()
			GlbDefinition.User.PrintCmd("solid.split_disconnected_solids(" & NameStr_ & ")", True)
			GlbDefinition.User.PrintComment("Solids " & NameStr_ & " split (if disconnected) successfully", False)
		End Sub
		
		''' <summary>
		''' Moves every block of the second and later named solids into the first named solid, then
		''' deletes those emptied solids.
		''' </summary>
		Public Sub merge_solids_blocks(ByVal NameStr_ As String)
			Dim Solid_n As String = ""
			Dim strSplit() As String = NameStr_.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            ' With a single name nothing is moved. The command and message are still printed, with
            ' Solid_n empty.
            If strSplit.Length > 1 Then
                GlbDefinition.User.incMultiFuncLevel()
                Dim blk As New Block
                Dim MG_solid As Solid = GlbModelE.EMod.Solid_GetByName(strSplit(0))
                Solid_n = MG_solid.Name

                ' Block IDs are joined with spaces and the list is passed to move_blocks_to_solid.
                ' A solid with no components is skipped.
                For sol As Integer = 1 To strSplit.Length - 1
                    Dim SolStr As String = strSplit(sol)
                    Dim sldIn As Solid = GlbModelE.EMod.Solid_GetByName(SolStr)
                    If sldIn.Components.Count > 0 Then
                        Dim BlksIn As String = ""
                        For Each blkIn As Block In sldIn.Components.Values
                            BlksIn = BlksIn & blkIn.ID & " "
                        Next
                        BlksIn = BlksIn.TrimEnd()
                        blk.move_blocks_to_solid(SolStr, BlksIn, MG_solid.Name)
                    End If
                Next
                
                ' Source solids are deleted only after all moves are done, in reverse name order.
                ' The first named solid is never deleted.
                For sol As Integer = strSplit.Length - 1 To 1 Step -1
                    Dim SolStr As String = strSplit(sol)
                    Dim sldIn As Solid = GlbModelE.EMod.Solid_GetByName(SolStr)
                    sldIn.Delete()
                Next
                
                GlbDefinition.User.decMultiFuncLevel()
            End If
			GlbDefinition.User.PrintCmd("solid.merge_solids_blocks(" & NameStr_ & ")", True)
			
			GlbDefinition.User.PrintComment("Solids " & NameStr_ & " blocks merged successfully into Solid < " & Solid_n & " >", False)
		End Sub
		
		''' <summary>
		''' Removes surf from a surface-based BC by sending the remaining surfaces, matched by
		''' ToString, to the type's modify routine. Types other than the four handled are left
		''' unchanged.
		''' </summary>
		Protected Sub remove_bc_surf_assoc(ByVal bcwSurfs As BCwSurfs, ByVal surf As Surface)
            Dim SurfsStr As String = ""
            For iSurf As Integer = 0 To bcwSurfs.TSurfaces.Count - 1 'remove the current surface
                If surf.ToString() <> bcwSurfs.TSurfaces(iSurf).ToString() Then
                    SurfsStr = SurfsStr & bcwSurfs.TSurfaces(iSurf).ToString() & " "
                End If
            Next
			GlbDefinition.User.TrimBlankSpaceFromEnd(SurfsStr)
			
			' The other arguments are passed as "0". Only the surface list carries the change.
			If TypeOf bcwSurfs Is Convection Then
				CType(bcwSurfs, Convection).modify_Convection_plane(bcwSurfs.Name, "0", "0", "0", "0", "0", "0", "0", SurfsStr, "0")
			ElseIf TypeOf bcwSurfs Is HeatFlux Then 
				CType(bcwSurfs, HeatFlux).modify_heatflux_plane(bcwSurfs.Name, "0", "0", "0", "0", "0", "0", "0", SurfsStr, "0")
			ElseIf TypeOf bcwSurfs Is Radiation Then 
				CType(bcwSurfs, Radiation).modify_radiation_plane(bcwSurfs.Name, "0", "0", "0", "0", "0", "0", "0", SurfsStr, "0")
			ElseIf TypeOf bcwSurfs Is Resistance Then 
				CType(bcwSurfs, Resistance).modify_resistance_plane(bcwSurfs.Name, "0", "0", "0", "0", "0", "0", "0", SurfsStr, "0")
			End If
		End Sub
		
		''' <summary>
		''' Does the same for point/surface/block BCs, and also passes the BC's current GeomType.
		''' </summary>
		Protected Sub remove_bc_surf_assoc(ByVal bcwPtSrfBk As GlbBC.BCwPtSurfBlk, ByVal surf As Surface)
            Dim SurfsStr As String = ""
            For iSurf As Integer = 0 To bcwPtSrfBk.Surfaces.Count - 1 'remove the current surface
                If surf.ToString() <> bcwPtSrfBk.Surfaces(iSurf).ToString() Then
                    SurfsStr = SurfsStr & bcwPtSrfBk.Surfaces(iSurf).ToString() & " "
                End If
            Next
			GlbDefinition.User.TrimBlankSpaceFromEnd(SurfsStr)
			
			If TypeOf bcwPtSrfBk Is Temperature Then
				CType(bcwPtSrfBk, Temperature).modify_temperature_plane(bcwPtSrfBk.Name, "0", "0", "0", "0", "0", "0", "0", SurfsStr, "0", CStr(bcwPtSrfBk.GeomType))
            ElseIf TypeOf bcwPtSrfBk Is Voltage Then
                CType(bcwPtSrfBk, Voltage).modify_Voltage_plane(bcwPtSrfBk.Name, "0", "0", "0", "0", "0", "0", "0", SurfsStr, "0", CStr(bcwPtSrfBk.GeomType))
            ElseIf TypeOf bcwPtSrfBk Is Current Then
                CType(bcwPtSrfBk, Current).modify_Current_plane(bcwPtSrfBk.Name, "0", "0", "0", "0", "0", "0", "0", SurfsStr, "0", CStr(bcwPtSrfBk.GeomType))
            End If
		End Sub
		
		''' <summary>
		''' Removes this solid from a BC's solid list. Nothing changes when the BC lists blocks
		''' instead (blnBlocks) or is not solid-based.
		''' </summary>
		Protected Sub remove_bc_sol_assoc(ByVal bc As GlbBC.BC)
			If TypeOf bc Is BCwSolsBlks Then
				Dim bcwSol As BCwSolsBlks = CType(bc, BCwSolsBlks)
				If Not bcwSol.blnBlocks Then
                    Dim SolStr As String = ""
                    For I As Integer = 0 To bcwSol.Solids.Count - 1
                        If Me.ToString <> bcwSol.Solids(I).ToString Then SolStr = SolStr & bcwSol.Solids(I).ToString & " "
					Next 
					GlbDefinition.User.TrimBlankSpaceFromEnd(SolStr)
					
					' Of the solid-based BCs, only a heated volume is updated. Any other type only
					' prints a warning.
					If TypeOf bc Is BCHeatedVolume.HeatedVolume Then
						CType(bc, BCHeatedVolume.HeatedVolume).modify_HeatedVolume_plane(bc.Name, "0", "0", "0", "0", "0", "0", "0", SolStr, "")
					Else
						GlbDefinition.User.PrintWarn("remove_bc_sol_assoc case not implemented for < " & bc.GetType().Name & " >")
					End If
				End If
			End If
		End Sub
		
        ''' <summary>
        ''' Removes blk from a BC's block list. BCwSolsBlks counts only when it is in block mode.
        ''' Otherwise bc_Blocks stays Nothing and nothing happens.
        ''' </summary>
        Protected Sub remove_bc_blk_assoc(ByVal bc As GlbBC.BC, ByVal blk As Block)
            Dim BlocksStr As String = ""
            Dim bc_Blocks As List(Of Block) = Nothing

            If TypeOf bc Is GlbBC.BCwBlocks Then
                bc_Blocks = DirectCast(bc, GlbBC.BCwBlocks).Blocks
            ElseIf TypeOf bc Is GlbBC.BCwSolsBlks Then
                If DirectCast(bc, GlbBC.BCwSolsBlks).blnBlocks = True Then
                    bc_Blocks = DirectCast(bc, GlbBC.BCwSolsBlks).Blocks
                End If
            End If

            If Not bc_Blocks Is Nothing Then
                For I As Integer = 0 To bc_Blocks.Count - 1
                    If blk.ToString <> bc_Blocks(I).ToString Then BlocksStr = BlocksStr & bc_Blocks(I).ToString & " "
                Next
                GlbDefinition.User.TrimBlankSpaceFromEnd(BlocksStr)
                If TypeOf bc Is BCPointSource.PointSource Then
                    Dim PntSrc As BCPointSource.PointSource = CType(bc, BCPointSource.PointSource)
                    ' A point source keeps its current node names and receives only the reduced
                    ' block list.
                    PntSrc.modify_PointSource_plane(PntSrc.Name, "0", "0", "0", "0", BlocksStr, PntSrc.getNodeNames())
                ElseIf TypeOf bc Is BCHeatedVolume.HeatedVolume Then
                    CType(bc, BCHeatedVolume.HeatedVolume).modify_HeatedVolume_plane(bc.Name, "0", "0", "0", "0", "0", "0", "0", BlocksStr, "")
                ElseIf TypeOf bc Is BCPorosity.Porosity Then
                    GlbDefinition.User.PrintWarn("Porosity remove_bc_blk_assoc case not implemented")
                End If
            End If
        End Sub
		
		''' <summary>
		''' Builds one space-separated list of the surfaces not on blk, followed by the blocks other
		''' than blk. The surfaces and blocks are combined in a single argument to the modify
		''' routine.
		''' </summary>
		Protected Sub remove_temp_region_assoc(ByVal temp As BCTemp.Temperature, ByVal blk As Block)
			Dim BlocksStr As String = ""
			Dim CurrentS As Surface
			For Each CurrentS In temp.Surfaces
				If CurrentS.Block.ToString() <> blk.ToString() Then
					BlocksStr = BlocksStr & CurrentS.ToString() & " "
				End If
			Next CurrentS
			
			Dim CurrentB As Block
			For Each CurrentB In temp.Blocks
				If CurrentB.ToString() <> blk.ToString() Then
					BlocksStr = BlocksStr & CurrentB.ToString() & " "
				End If
			Next CurrentB
			
			GlbDefinition.User.TrimBlankSpaceFromEnd(BlocksStr)
			' The final argument is "-1" here, whereas remove_bc_surf_assoc passes the BC's
			' GeomType.
			temp.modify_temperature_plane(temp.Name, "0", "0", "0", "0", "0", "0", "0", BlocksStr, "0", "-1")
			
		End Sub
		
		''' <summary>
		''' Does the same as remove_temp_region_assoc for a heat exchanger, drawing surfaces from
		''' TSurfaces.
		''' </summary>
		Protected Sub remove_heatex_region_assoc(ByVal heatex As BCHeatExchanger.HeatExchanger, ByVal blk As Block)
			Dim BlocksStr As String = ""
			Dim CurrentS As Surface
            For Each CurrentS In heatex.TSurfaces
                If CurrentS.Block.ToString() <> blk.ToString() Then
                    BlocksStr = BlocksStr & CurrentS.ToString() & " "
                End If
            Next CurrentS
			
            Dim CurrentB As Block
            For Each CurrentB In heatex.Blocks
                If CurrentB.ToString() <> blk.ToString() Then
                    BlocksStr = BlocksStr & CurrentB.ToString() & " "
                End If
            Next CurrentB
			
			GlbDefinition.User.TrimBlankSpaceFromEnd(BlocksStr)
			' The combined surface and block list is the only list argument. The last two
			' arguments are passed empty.
			heatex.modify_heatexchanger_plane(heatex.Name, "0", "0", "0", "0", "0", "0", "0", BlocksStr, "", "")
			
		End Sub
		End Class
	
End Module
