' Maps model coordinates onto three flat views (XY, XZ and YZ), each drawn in the PicBox of its
' own form, and draws lines, rectangles, dots, text, triangles and ovals there. Each view keeps
' its own scale, zoom factor and pair of pixel offsets in shared module state. A Reset routine
' fits the whole model to its box and sets the zoom to 0.8, a Zoom routine turns a dragged pixel
' rectangle into a new zoom with centred offsets, and a Translate routine shifts the offsets by a
' mouse drag. Every drawing call uses the same forward formula, pixel = scale * zoom * distance
' from the model's low edge + offset, with the vertical axis flipped so larger model values sit
' higher; the *Mod functions invert it. Shapes go into the box's Image when temp is set and into
' its BackgroundImage otherwise, and RefreshGraphics repaints all three forms.
Option Strict Off
Option Explicit On
Partial Module GlbDrawE
	
	''' <summary>
	''' Zooms the XY view so that a pixel rectangle, given by its top-left corner (x, y) and its
	''' size in pixels, fills 0.8 of the box along its limiting side and is centred. The corners are
	''' first turned into model coordinates with the current transform, then the new ZoomXY is
	''' derived from them, and finally the offsets are rebuilt around that zoom. XYScale is read but
	''' never changed here, so the scale set by ResetXYZoom stays the base that the zoom multiplies.
	''' </summary>
	Public Sub XYZoom(ByVal x As Integer, ByVal y As Integer, ByVal regionWidth As Integer, ByVal regionHeight As Integer)
		Dim PicHeight As Double
		Dim PicWidth As Double
		
		Dim x1 As Integer
		Dim x2 As Integer
		Dim y1 As Integer
		Dim y2 As Integer
		
		Dim xmax As Double
		Dim ymax As Double
		Dim xmin As Double
		Dim ymin As Double
		
		Dim XMod1 As Double
		Dim YMod1 As Double
		Dim XMod2 As Double
		Dim YMod2 As Double
		' When no models are to be drawn, it returns before the flag, the zoom or the offsets are
		' touched, leaving the view exactly as it was.
		If GlbDefinition.User.ModelsToBeDrawn() = False Then
			Exit Sub
		End If
		'-------------------------------------------------------------------
		'Find the bounding extents of all the objects being drawn
		'-------------------------------------------------------------------
		xmin = ModelsXmin
		ymin = ModelsYmin
		xmax = ModelsXmax
		ymax = ModelsYmax
		' The flag is set on every region zoom that gets past the check above, before any of the
		' arithmetic runs.
		XYZoomFlg = True
		Dim VpYmax As Double
		VpYmax = ymax - ymin
		Dim VpX As Double
		VpX = xmax - xmin
		Dim VpY As Double
		VpY = VpYmax
		'-------------------------------------------------------------------
		'Calculate the new lower left corner of the rectangle defining the
		'-------------------------------------------------------------------
		'visible region
		'-------------------------------------------------------------------
		XMod1 = getXYxMod(x)
		' Both corners are converted with the zoom and offsets still in force, so these calls must
		' come before ZoomXY and the offsets are replaced below; swapping the order would measure
		' the region with the new transform.
		YMod1 = getXYyMod(y)
		'-------------------------------------------------------------------
		'Calculate the new upper right corner
		'-------------------------------------------------------------------
		XMod2 = getXYxMod(regionWidth + x)
		YMod2 = getXYyMod(regionHeight + y)
		Dim RW As Double
		RW = XMod2 - XMod1
		Dim RH As Double
		' Pixel rows grow downward while model y grows upward, so the top edge y gives the larger
		' model value YMod1 and RH = YMod1 - YMod2 is positive for a positive regionHeight.
		RH = YMod1 - YMod2
		PicHeight = frmDraw3d_xy.PicBox.Height
		PicWidth = frmDraw3d_xy.PicBox.Width
		'-------------------------------------------------------------------
		'Fit old region into new
		'-------------------------------------------------------------------
		' The region's limiting side is drawn over 0.8 of the box's same side. The zoom is taken from
		' that box side and XYScale, not from the model's larger extent, because ResetXYZoom may have
		' fitted XYScale to the other side (a tall model in a wide box).
		If PicHeight / regionHeight > PicWidth / regionWidth Then
			' Example: a box 500 wide by 400 high and a 100 by 50 drag give 400 / 50 = 8 > 500 /
			' 100 = 5, so width limits; RW is 100 / (XYScale * oldZoom), so ZoomXY becomes 4 times
			' the old zoom and the region is drawn 400 by 200 pixels. A zero regionWidth makes the
			' right-hand ratio infinite, so the other branch runs.
			ZoomXY = 0.8 * PicWidth / (XYScale * RW)
			' Offsets are zeroed first so that getXYx and getXYy give the corners under the new
			' zoom with no shift; the offsets are then chosen from those raw positions.
			xyXoffset = 0#
			xyYoffset = 0#
			x1 = getXYx(XMod1)
			x2 = getXYx(XMod2)
			y1 = getXYy(YMod1)
			y2 = getXYy(YMod2)
			' Adding this offset moves x1 to (PicWidth - (x2 - x1)) / 2, leaving equal space on
			' both sides; the corners are whole pixels, so the centring is exact only to that
			' rounding.
			xyXoffset = (PicWidth - (x2 - x1)) / 2 - x1
			' y1 is the top edge because getXYy flips the axis, so y2 - y1 is the region's pixel
			' height and the same centring works vertically.
			xyYoffset = (PicHeight - (y2 - y1)) / 2 - y1
		Else
			' Here the region is relatively taller than the box, so its model height RH spans 0.8
			' of PicHeight and its width fits inside; the offsets are then rebuilt exactly as in
			' the other branch.
			ZoomXY = 0.8 * PicHeight / (XYScale * RH)
			xyXoffset = 0#
			xyYoffset = 0#
			x1 = getXYx(XMod1)
			x2 = getXYx(XMod2)
			y1 = getXYy(YMod1)
			y2 = getXYy(YMod2)
			xyXoffset = (PicWidth - (x2 - x1)) / 2 - x1
			xyYoffset = (PicHeight - (y2 - y1)) / 2 - y1
		End If
	End Sub
	''' <summary>
	''' Region zoom for the XZ view, with model x across the box and z upward, working like XYZoom
	''' but on XZScale, ZoomXZ and the xz offsets. The pixel corners become model x and z through
	''' the current transform before ZoomXZ changes, then the region fills 0.8 of the box along its
	''' limiting side and is centred.
	''' </summary>
	Public Sub XZZoom(ByVal x As Integer, ByVal z As Integer, ByVal regionWidth As Integer, ByVal regionHeight As Integer)
		Dim PicHeight As Double
		Dim PicWidth As Double
		
		Dim x1 As Integer
		Dim x2 As Integer
		Dim Z1 As Integer
		Dim Z2 As Integer
		
		Dim xmax As Double
		Dim zmax As Double
		Dim xmin As Double
		Dim zmin As Double
		
		Dim XMod1 As Double
		Dim ZMod1 As Double
		Dim XMod2 As Double
		Dim ZMod2 As Double
		If GlbDefinition.User.ModelsToBeDrawn() = False Then
			Exit Sub
		End If
		'-------------------------------------------------------------------
		'Find the bounding extents of all the objects being drawn
		'-------------------------------------------------------------------
		xmin = ModelsXmin
		zmin = ModelsZmin
		xmax = ModelsXmax
		zmax = ModelsZmax
		' Set on every XZ region zoom that passes the models check, before the region is measured.
		XZZoomFlg = True
		Dim VpZmax As Double
		VpZmax = zmax - zmin
		Dim VpX As Double
		VpX = xmax - xmin
		Dim VpZ As Double
		VpZ = VpZmax
		'-------------------------------------------------------------------
		'Calculate the new lower left corner of the rectangle defining the
		'-------------------------------------------------------------------
		'visible region
		'-------------------------------------------------------------------
		XMod1 = getXZxMod(x)
		ZMod1 = getXZzMod(z)
		'-------------------------------------------------------------------
		'Calculate the new upper right corner
		'-------------------------------------------------------------------
		XMod2 = getXZxMod(regionWidth + x)
		ZMod2 = getXZzMod(regionHeight + z)
		Dim RW As Double
		RW = XMod2 - XMod1
		Dim RH As Double
		' Model z grows upward while pixel rows grow downward, so ZMod1 from the top edge is the
		' larger value and RH comes out positive.
		RH = ZMod1 - ZMod2
		PicHeight = frmDraw3d_xz.PicBox.Height
		PicWidth = frmDraw3d_xz.PicBox.Width
		'-------------------------------------------------------------------
		'Fit old region into new
		'-------------------------------------------------------------------
		If PicHeight / regionHeight > PicWidth / regionWidth Then
			' A larger height ratio means the region is relatively wide, so the box width limits
			' it and the region's model width RW is made to span 80% of PicWidth.
			ZoomXZ = 0.8 * PicWidth / (XZScale * RW)
			' Zeroing the offsets lets getXZx and getXZz return unshifted corner pixels under the
			' new zoom, which the centring lines below need.
			xzXoffset = 0#
			xzZoffset = 0#
			x1 = getXZx(XMod1)
			x2 = getXZx(XMod2)
			Z1 = getXZz(ZMod1)
			Z2 = getXZz(ZMod2)
			' These offsets put the region's left edge at half the spare width and its top edge at
			' half the spare height, centring it in the box.
			xzXoffset = (PicWidth - (x2 - x1)) / 2 - x1
			xzZoffset = (PicHeight - (Z2 - Z1)) / 2 - Z1
		Else
			' The region is relatively tall here, so its model height RH spans 80% of PicHeight;
			' the centring that follows is the same as above.
			ZoomXZ = 0.8 * PicHeight / (XZScale * RH)
			xzXoffset = 0#
			xzZoffset = 0#
			x1 = getXZx(XMod1)
			x2 = getXZx(XMod2)
			Z1 = getXZz(ZMod1)
			Z2 = getXZz(ZMod2)
			xzXoffset = (PicWidth - (x2 - x1)) / 2 - x1
			xzZoffset = (PicHeight - (Z2 - Z1)) / 2 - Z1
		End If
	End Sub
	''' <summary>
	''' Region zoom for the YZ view, where model y runs across the box and z upward; it follows
	''' XYZoom step for step with YZScale, ZoomYZ and the yz offsets, so the y parameter is a
	''' horizontal pixel position.
	''' </summary>
	Public Sub YZZoom(ByVal y As Integer, ByVal z As Integer, ByVal regionWidth As Integer, ByVal regionHeight As Integer)
		Dim PicHeight As Double
		Dim PicWidth As Double
		
		Dim y1 As Integer
		Dim y2 As Integer
		Dim Z1 As Integer
		Dim Z2 As Integer
		
		Dim ymax As Double
		Dim zmax As Double
		Dim ymin As Double
		Dim zmin As Double
		
		Dim YMod1 As Double
		Dim ZMod1 As Double
		Dim YMod2 As Double
		Dim ZMod2 As Double
		If GlbDefinition.User.ModelsToBeDrawn() = False Then
			Exit Sub
		End If
		'-------------------------------------------------------------------
		'Find the bounding extents of all the objects being drawn
		'-------------------------------------------------------------------
		ymin = ModelsYmin
		zmin = ModelsZmin
		ymax = ModelsYmax
		zmax = ModelsZmax
		' Set on every YZ region zoom that passes the models check.
		YZZoomFlg = True
		Dim VpZmax As Double
		VpZmax = zmax - zmin
		Dim VpY As Double
		VpY = ymax - ymin
		Dim VpZ As Double
		VpZ = VpZmax
		'-------------------------------------------------------------------
		'Calculate the new lower left corner of the rectangle defining the
		'-------------------------------------------------------------------
		'visible region
		'-------------------------------------------------------------------
		YMod1 = getYZyMod(y)
		ZMod1 = getYZzMod(z)
		'-------------------------------------------------------------------
		'Calculate the new upper right corner
		'-------------------------------------------------------------------
		YMod2 = getYZyMod(regionWidth + y)
		ZMod2 = getYZzMod(regionHeight + z)
		Dim RW As Double
		' RW is measured along model y because y is the horizontal axis of this view, while RH =
		' ZMod1 - ZMod2 is positive for the same flip as in the other views.
		RW = YMod2 - YMod1
		Dim RH As Double
		RH = ZMod1 - ZMod2
		PicHeight = frmDraw3d_yz.PicBox.Height
		PicWidth = frmDraw3d_yz.PicBox.Width
		'-------------------------------------------------------------------
		'Fit old region into new
		'-------------------------------------------------------------------
		If PicHeight / regionHeight > PicWidth / regionWidth Then
			' Width limits in this branch: the region's model y span is drawn over 80% of
			' PicWidth.
			ZoomYZ = 0.8 * PicWidth / (YZScale * RW)
			yzYoffset = 0#
			yzZoffset = 0#
			y1 = getYZy(YMod1)
			y2 = getYZy(YMod2)
			Z1 = getYZz(ZMod1)
			Z2 = getYZz(ZMod2)
			' yzYoffset is the horizontal offset in this view, so it is centred against PicWidth
			' and yzZoffset against PicHeight.
			yzYoffset = (PicWidth - (y2 - y1)) / 2 - y1
			yzZoffset = (PicHeight - (Z2 - Z1)) / 2 - Z1
		Else
			' Height limits in this branch: the region's z span is drawn over 80% of PicHeight,
			' and the same centring follows.
			ZoomYZ = 0.8 * PicHeight / (YZScale * RH)
			yzYoffset = 0#
			yzZoffset = 0#
			y1 = getYZy(YMod1)
			y2 = getYZy(YMod2)
			Z1 = getYZz(ZMod1)
			Z2 = getYZz(ZMod2)
			yzYoffset = (PicWidth - (y2 - y1)) / 2 - y1
			yzZoffset = (PicHeight - (Z2 - Z1)) / 2 - Z1
		End If
	End Sub
	''' <summary>
	''' Pans the XY view by the pixel distance from (x1, y1) to (x2, y2). The offsets are added
	''' after scaling in every forward mapping, so the drawing moves by exactly that many pixels at
	''' any zoom; a drag from (100, 50) to (130, 40) shifts everything 30 right and 10 up.
	''' Successive calls add up, and only the offsets change, so the view needs redrawing to show
	''' it.
	''' </summary>
	Public Sub XYTranslate(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
		xyXoffset = xyXoffset + (x2 - x1)
		xyYoffset = xyYoffset + (y2 - y1)
	End Sub
	''' <summary>
	''' Pans the XZ view by the drag distance in pixels, adding it to the x and z offsets; the shift
	''' is the same at every zoom and accumulates over calls.
	''' </summary>
	Public Sub XZTranslate(ByVal x1 As Integer, ByVal Z1 As Integer, ByVal x2 As Integer, ByVal Z2 As Integer)
		xzXoffset = xzXoffset + (x2 - x1)
		xzZoffset = xzZoffset + (Z2 - Z1)
	End Sub
	''' <summary>
	''' Pans the YZ view by the drag distance; the first coordinate of each point is horizontal
	''' here, so it feeds yzYoffset and the second feeds yzZoffset.
	''' </summary>
	Public Sub YZTranslate(ByVal y1 As Integer, ByVal Z1 As Integer, ByVal y2 As Integer, ByVal Z2 As Integer)
		yzYoffset = yzYoffset + (y2 - y1)
		yzZoffset = yzZoffset + (Z2 - Z1)
	End Sub
	Public Sub RefreshGraphics()
		' Control.Refresh invalidates each form and repaints it at once, so whatever the routines
		' below drew into the boxes' images appears in all three views.
		frmDraw3d_xy.Refresh()
		frmDraw3d_xz.Refresh()
		frmDraw3d_yz.Refresh()
	End Sub
	Public Function getXYx(ByVal x As Double) As Double
		
		'----------------------------------------------------------------------
		'Returns the x pixel value of the X location on the
		'----------------------------------------------------------------------
		'xy plane but accounts for zooming and dragging
		'----------------------------------------------------------------------
		Dim xmin As Double
		' Maps a model x to a pixel column: ModelsXmin lands at xyXoffset and each model unit
		' spans XYScale * ZoomXY pixels. With XYScale 20, ZoomXY 0.8 and offset 170, xmin + 10
		' lands at 170 + 160 = 330; getXYxMod undoes this.
		xmin = ModelsXmin
		getXYx = XYScale * ZoomXY * (x - xmin) + xyXoffset
	End Function
	Public Function getXYy(ByVal y As Double) As Double
		
		'----------------------------------------------------------------------
		'Returns the y pixel value of the Y location on the
		'----------------------------------------------------------------------
		'xy plane but accounts for zooming and dragging
		'----------------------------------------------------------------------
		Dim ymax As Double
		Dim ymin As Double
		ymax = ModelsYmax
		ymin = ModelsYmin
		' ymax - ymin - (y - ymin) reduces to ymax - y, so ModelsYmax lands at pixel xyYoffset and
		' larger y moves up the screen. With ymax 20, scale 20, zoom 0.8 and offset 40, y = 0
		' lands at 40 + 320 = 360.
		getXYy = XYScale * ZoomXY * (ymax - ymin - (y - ymin)) + xyYoffset
	End Function
	Public Function getXZx(ByVal x As Double) As Double
		'----------------------------------------------------------------------
		'Returns the x pixel value of the X location on the
		'----------------------------------------------------------------------
		'xz plane but accounts for zooming and dragging
		'----------------------------------------------------------------------
		Dim xmin As Double
		' Same form as getXYx but with the XZ scale, zoom and offset, so one model x can land on
		' different pixels in the XY and XZ views.
		xmin = ModelsXmin
		getXZx = XZScale * ZoomXZ * (x - xmin) + xzXoffset
	End Function
	Public Function getXZz(ByVal z As Double) As Double
		'----------------------------------------------------------------------
		'Returns the z pixel value of the Z location on the
		'----------------------------------------------------------------------
		'xz plane but accounts for zooming and dragging
		'----------------------------------------------------------------------
		Dim zmax As Double
		Dim zmin As Double
		zmax = ModelsZmax
		zmin = ModelsZmin
		' Flipped like getXYy: ModelsZmax lands at xzZoffset and larger z moves up the screen.
		getXZz = XZScale * ZoomXZ * (zmax - zmin - (z - zmin)) + xzZoffset
	End Function
	Public Function getYZy(ByVal y As Double) As Double
		'----------------------------------------------------------------------
		'Returns the y pixel value of the Y location on the
		'----------------------------------------------------------------------
		'yz plane but accounts for zooming and dragging
		'----------------------------------------------------------------------
		Dim ymin As Double
		ymin = ModelsYmin
		' Model y is the horizontal axis in this view, so it is measured from ModelsYmin with no
		' flip, unlike getXYy.
		getYZy = YZScale * ZoomYZ * (y - ymin) + yzYoffset
	End Function
	Public Function getYZz(ByVal z As Double) As Double
		'----------------------------------------------------------------------
		'Returns the z pixel value of the Z location on the
		'----------------------------------------------------------------------
		'yz plane but accounts for zooming and dragging
		'----------------------------------------------------------------------
		Dim zmax As Double
		Dim zmin As Double
		zmax = ModelsZmax
		zmin = ModelsZmin
		' Vertical axis of the YZ view, flipped so ModelsZmax sits at yzZoffset and larger z is
		' higher.
		getYZz = YZScale * ZoomYZ * (zmax - zmin - (z - zmin)) + yzZoffset
	End Function
	Public Function getXYxMod(ByVal x As Double) As Double
		'----------------------------------------------------------------------
		'Returns the x model value of the given pixel value for the
		'----------------------------------------------------------------------
		'xy plane but accounts for zooming and dragging
		'----------------------------------------------------------------------
		Dim xmin As Double
		xmin = ModelsXmin
		' Inverts getXYx: take off the offset, divide by the pixels per model unit, add back
		' ModelsXmin. XYZoom relies on it to turn dragged corners into model x, and it needs
		' XYScale * ZoomXY to be nonzero.
		getXYxMod = (x - xyXoffset) / (XYScale * ZoomXY) + xmin
	End Function
	Public Function getXYyMod(ByVal y As Double) As Double
		'----------------------------------------------------------------------
		'Returns the y model value of the given pixel value for the
		'----------------------------------------------------------------------
		'xy plane but accounts for zooming and dragging
		'----------------------------------------------------------------------
		Dim ymax As Double
		Dim ymin As Double
		ymax = ModelsYmax
		ymin = ModelsYmin
		' Inverts getXYy: the pixel distance below the offset, turned into model units, is
		' subtracted from ModelsYmax. With the numbers from getXYy, pixel 360 gives 20 - 320 / 16
		' = 0 and pixel 40 gives 20.
		getXYyMod = (ymax - ymin - (y - xyYoffset) / (XYScale * ZoomXY)) + ymin
	End Function
	Public Function getXZxMod(ByVal x As Double) As Double
		'----------------------------------------------------------------------
		'Returns the x model value of the given pixel value for the
		'----------------------------------------------------------------------
		'xz plane but accounts for zooming and dragging
		'----------------------------------------------------------------------
		Dim xmin As Double
		xmin = ModelsXmin
		' Inverse of getXZx, used by XZZoom for the dragged corners; it needs XZScale * ZoomXZ to
		' be nonzero.
		getXZxMod = (x - xzXoffset) / (XZScale * ZoomXZ) + xmin
	End Function
	Public Function getXZzMod(ByVal z As Double) As Double
		'----------------------------------------------------------------------
		'Returns the z model value orthe given pixel value for the
		'----------------------------------------------------------------------
		'xz plane but accounts for zooming and dragging
		'----------------------------------------------------------------------
		Dim zmax As Double
		Dim zmin As Double
		zmax = ModelsZmax
		zmin = ModelsZmin
		' Inverse of getXZz: the pixel distance below xzZoffset, in model units, is taken down
		' from ModelsZmax.
		getXZzMod = (zmax - zmin - (z - xzZoffset) / (XZScale * ZoomXZ)) + zmin
	End Function
	Public Function getYZyMod(ByVal y As Double) As Double
		'----------------------------------------------------------------------
		'Returns the y model value of the given pixel value for the
		'----------------------------------------------------------------------
		'yz plane but accounts for zooming and dragging
		'----------------------------------------------------------------------
		Dim ymin As Double
		ymin = ModelsYmin
		' Inverse of getYZy, without a flip because y is horizontal in this view.
		getYZyMod = (y - yzYoffset) / (YZScale * ZoomYZ) + ymin
	End Function
	Public Function getYZzMod(ByVal z As Double) As Double
		'----------------------------------------------------------------------
		'Returns the z model value of the given pixel value for the
		'----------------------------------------------------------------------
		'yz plane but accounts for zooming and dragging
		'----------------------------------------------------------------------
		Dim zmax As Double
		Dim zmin As Double
		zmax = ModelsZmax
		zmin = ModelsZmin
		' Inverse of getYZz, subtracting from ModelsZmax because the vertical axis is flipped.
		getYZzMod = (zmax - zmin - (z - yzZoffset) / (YZScale * ZoomYZ)) + zmin
	End Function
	''' <summary>
	''' Fits the whole model bounding box into the XY box with ZoomXY reset to 0.8, so the model
	''' covers 80% of the box along its limiting side. XYScale is set so that side would fill the
	''' box at zoom 1, which leaves the zoom as a pure multiplier for XYZoom. The offsets are
	''' recentred unless TransFlgXY is set, in which case the earlier offsets stay. It returns
	''' without changes when no models are drawn or the XY form is Nothing.
	''' </summary>
	Public Sub ResetXYZoom()
		
		Dim H As Double
		Dim W As Double
		Dim xmax As Double
		Dim ymax As Double
		Dim xmin As Double
		Dim ymin As Double
		Dim RH As Double
		Dim RW As Double
		
		If GlbDefinition.User.ModelsToBeDrawn() = False Then
			Exit Sub
		End If
		If frmDraw3d_xy Is Nothing Then
			Exit Sub
		End If
		H = frmDraw3d_xy.PicBox.Height
		W = frmDraw3d_xy.PicBox.Width
		xmin = ModelsXmin
		ymin = ModelsYmin
		xmax = ModelsXmax
		ymax = ModelsYmax
		RH = ymax - ymin
		RW = xmax - xmin
		ZoomXY = 0.8
		' Compares model extent per pixel in each direction and lets the larger one limit. A box
		' 500 wide by 400 high and a model 10 wide by 20 high give 20 / 400 = 0.05 > 10 / 500 =
		' 0.02, so height limits and XYScale = 400 / 20 = 20.
		If RH / H > RW / W Then
			'----------------------------------------------------------------------
			'Fit old region into new based on screen height
			'----------------------------------------------------------------------
			XYScale = (H) / RH
			If Not TransFlgXY Then
				' The drawn width is RW * XYScale * ZoomXY = 10 * 20 * 0.8 = 160 pixels in the
				' example, so the offset 250 - 80 = 170 centres it across the box.
				xyXoffset = W / 2 - RW * XYScale * ZoomXY / 2
				' The drawn height is exactly 0.8 * H here, so the spare 20% is split evenly above
				' and below: 400 * 0.2 / 2 = 40.
				xyYoffset = H * (1 - ZoomXY) / 2
			End If
		Else
			'----------------------------------------------------------------------
			'Fit old region into new based on screen width
			'----------------------------------------------------------------------
			XYScale = (W) / RW
			If Not TransFlgXY Then
				' Width limits in this branch, so the drawn width is 0.8 * W and the spare 10% of
				' W goes on each side.
				xyXoffset = W * (1 - ZoomXY) / 2
				' Centres the model's drawn height RH * XYScale * ZoomXY within the box height.
				xyYoffset = (H) / 2 - RH * XYScale * ZoomXY / 2
			End If
		End If
	End Sub
	''' <summary>
	''' Fits the model's x and z extents into the XZ box the same way as ResetXYZoom, with z
	''' vertical, ZoomXZ reset to 0.8 and TransFlgXZ keeping the existing offsets when set. It exits
	''' unchanged when no models are drawn or the XZ form is Nothing.
	''' </summary>
	Public Sub ResetXZZoom()
		
		Dim H As Double
		Dim W As Double
		Dim xmax As Double
		Dim zmax As Double
		Dim xmin As Double
		Dim zmin As Double
		Dim RH As Double
		Dim RW As Double
		
		If GlbDefinition.User.ModelsToBeDrawn() = False Then
			Exit Sub
		End If
		If frmDraw3d_xz Is Nothing Then
			Exit Sub
		End If
		H = frmDraw3d_xz.PicBox.Height
		W = frmDraw3d_xz.PicBox.Width
		xmin = ModelsXmin
		zmin = ModelsZmin
		xmax = ModelsXmax
		zmax = ModelsZmax
		RH = zmax - zmin
		RW = xmax - xmin
		ZoomXZ = 0.8
		' Whichever of z-per-pixel and x-per-pixel is larger limits the fit, so the model is never
		' drawn wider or taller than 80% of the box.
		If RH / H > RW / W Then
			
			'----------------------------------------------------------------------
			'Fit old region into new based on screen height
			'----------------------------------------------------------------------
			XZScale = (H) / RH
			If Not TransFlgXZ Then
				xzXoffset = W / 2 - RW * XZScale * ZoomXZ / 2
				xzZoffset = H * (1 - ZoomXZ) / 2
			End If
		Else
			
			'----------------------------------------------------------------------
			'Fit old region into new based on screen width
			'----------------------------------------------------------------------
			XZScale = (W) / RW
			If Not TransFlgXZ Then
				xzXoffset = W * (1 - ZoomXZ) / 2
				xzZoffset = (H) / 2 - RH * XZScale * ZoomXZ / 2
			End If
		End If
	End Sub
	''' <summary>
	''' Fits the model's y and z extents into the YZ box, with y across and z upward, ZoomYZ reset
	''' to 0.8 and TransFlgYZ keeping the existing offsets when set. It exits unchanged when no
	''' models are drawn or the YZ form is Nothing.
	''' </summary>
	Public Sub ResetYZZoom()
		
		Dim H As Double
		Dim W As Double
		Dim ymax As Double
		Dim zmax As Double
		Dim ymin As Double
		Dim zmin As Double
		Dim RH As Double
		Dim RW As Double
		
		If GlbDefinition.User.ModelsToBeDrawn() = False Then
			Exit Sub
		End If
		If frmDraw3d_yz Is Nothing Then
			Exit Sub
		End If
		H = frmDraw3d_yz.PicBox.Height
		W = frmDraw3d_yz.PicBox.Width
		ymin = ModelsYmin
		zmin = ModelsZmin
		ymax = ModelsYmax
		zmax = ModelsZmax
		RH = zmax - zmin
		RW = ymax - ymin
		ZoomYZ = 0.8
		' RH is the z extent and RW the y extent, so the test picks the limiting side just as in
		' the other two Reset routines.
		If RH / H > RW / W Then
			
			'----------------------------------------------------------------------
			'Fit old region into new based on screen height
			'----------------------------------------------------------------------
			YZScale = (H) / RH
			If Not TransFlgYZ Then
				yzYoffset = W / 2 - RW * YZScale * ZoomYZ / 2
				yzZoffset = H * (1 - ZoomYZ) / 2
			End If
		Else
			
			'----------------------------------------------------------------------
			'Fit old region into new based on screen width
			'----------------------------------------------------------------------
			YZScale = (W) / RW
			If Not TransFlgYZ Then
				yzYoffset = W * (1 - ZoomYZ) / 2
				yzZoffset = (H) / 2 - RH * YZScale * ZoomYZ / 2
			End If
		End If
	End Sub
	''' <summary>
	''' Outlines the model rectangle with corners (x1, y1) and (x2, y2) in the XY view, placed by
	''' getRectXY. With temp set it draws into PicBox.Image, which a PictureBox paints over its
	''' BackgroundImage, so passing marks are kept apart from the lasting drawing underneath.
	''' Graphics.FromImage throws if the chosen image is Nothing, and each call opens and disposes
	''' its own Graphics.
	''' </summary>
	Public Sub DrawRectXY(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
		'----------------------------------------------------------------------
		'Draws a rectangel in xy space
		'----------------------------------------------------------------------
		Dim PicboxImage As Image
		If temp Then
			PicboxImage = frmDraw3d_xy.PicBox.Image
		Else
			PicboxImage = frmDraw3d_xy.PicBox.BackgroundImage
		End If
		Dim DrawArea As Graphics
		DrawArea = Graphics.FromImage(PicboxImage)
		DrawArea.DrawRectangle(pen, getRectXY(x1, y1, x2, y2))
		DrawArea.Dispose()
	End Sub
	''' <summary>
	''' Outlines a model rectangle in the XZ view through getRectXZ, drawing into the foreground
	''' Image when temp is set and the BackgroundImage otherwise.
	''' </summary>
	Public Sub DrawRectXZ(ByVal x1 As Double, ByVal z1 As Double, ByVal x2 As Double, ByVal z2 As Double, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
		'----------------------------------------------------------------------
		'Draws a rectangel in xz space
		'----------------------------------------------------------------------
		Dim PicboxImage As Image
		If temp Then
			PicboxImage = frmDraw3d_xz.PicBox.Image
		Else
			PicboxImage = frmDraw3d_xz.PicBox.BackgroundImage
		End If
		Dim DrawArea As Graphics
		DrawArea = Graphics.FromImage(PicboxImage)
		DrawArea.DrawRectangle(pen, getRectXZ(x1, z1, x2, z2))
		DrawArea.Dispose()
	End Sub
	''' <summary>
	''' Outlines a model rectangle in the YZ view through getRectYZ, with the same choice of image
	''' layer as the other views.
	''' </summary>
	Public Sub DrawRectYZ(ByVal y1 As Double, ByVal z1 As Double, ByVal y2 As Double, ByVal z2 As Double, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
		'----------------------------------------------------------------------
		'Draws a rectangel in yz space
		'----------------------------------------------------------------------
		Dim PicboxImage As Image
		If temp Then
			PicboxImage = frmDraw3d_yz.PicBox.Image
		Else
			PicboxImage = frmDraw3d_yz.PicBox.BackgroundImage
		End If
		Dim DrawArea As Graphics
		DrawArea = Graphics.FromImage(PicboxImage)
		DrawArea.DrawRectangle(pen, getRectYZ(y1, z1, y2, z2))
		DrawArea.Dispose()
	End Sub
	''' <summary>
	''' Fills the XY rectangle from getRectXY with the given brush; the layer choice is the same as
	''' in DrawRectXY.
	''' </summary>
	Public Sub FillRectXY(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal brush As Brush, Optional ByVal temp As Boolean = False)
		'----------------------------------------------------------------------
		'Fills a rectangel in xy space
		'----------------------------------------------------------------------
		Dim PicboxImage As Image
		If temp Then
			PicboxImage = frmDraw3d_xy.PicBox.Image
		Else
			PicboxImage = frmDraw3d_xy.PicBox.BackgroundImage
		End If
		Dim DrawArea As Graphics
		DrawArea = Graphics.FromImage(PicboxImage)
		DrawArea.FillRectangle(brush, getRectXY(x1, y1, x2, y2))
		DrawArea.Dispose()
	End Sub
	''' <summary>
	''' Fills the XZ rectangle from getRectXZ with the given brush on the layer chosen by temp.
	''' </summary>
	Public Sub FillRectXZ(ByVal x1 As Double, ByVal z1 As Double, ByVal x2 As Double, ByVal z2 As Double, ByVal brush As Brush, Optional ByVal temp As Boolean = False)
		'----------------------------------------------------------------------
		'Fills a rectangel in xz space
		'----------------------------------------------------------------------
		Dim PicboxImage As Image
		If temp Then
			PicboxImage = frmDraw3d_xz.PicBox.Image
		Else
			PicboxImage = frmDraw3d_xz.PicBox.BackgroundImage
		End If
		Dim DrawArea As Graphics
		DrawArea = Graphics.FromImage(PicboxImage)
		DrawArea.FillRectangle(brush, getRectXZ(x1, z1, x2, z2))
		DrawArea.Dispose()
	End Sub
	''' <summary>
	''' Fills the YZ rectangle from getRectYZ with the given brush on the layer chosen by temp.
	''' </summary>
	Public Sub FillRectYZ(ByVal y1 As Double, ByVal z1 As Double, ByVal y2 As Double, ByVal z2 As Double, ByVal brush As Brush, Optional ByVal temp As Boolean = False)
		'----------------------------------------------------------------------
		'Fills a rectangel in yz space
		'----------------------------------------------------------------------
		Dim PicboxImage As Image
		If temp Then
			PicboxImage = frmDraw3d_yz.PicBox.Image
		Else
			PicboxImage = frmDraw3d_yz.PicBox.BackgroundImage
		End If
		Dim DrawArea As Graphics
		DrawArea = Graphics.FromImage(PicboxImage)
		DrawArea.FillRectangle(brush, getRectYZ(y1, z1, y2, z2))
		DrawArea.Dispose()
	End Sub
	Public Function getRectXY(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Rectangle
		'----------------------------------------------------------------------
		'Returns a rectangle specified in xy space but that accounts for
		'----------------------------------------------------------------------
		'zooming and dragging
		'----------------------------------------------------------------------
		Dim xx As Integer
		Dim yy As Integer
		Dim w As Integer
		Dim H As Integer
		Dim xmin As Double
		Dim ymin As Double
		Dim xmax As Double
		Dim ymax As Double
		xmin = ModelsXmin
		ymin = ModelsYmin
		xmax = ModelsXmax
		ymax = ModelsYmax
		' The top-left corner comes from x1 and y2 because the larger y sits higher on screen; it
		' is rounded to the nearest whole pixel, halves to even, when stored in an Integer. The
		' routine expects x1 <= x2 and y1 <= y2, since reversed corners give a negative width or
		' height.
		xx = XYScale * ZoomXY * (x1 - xmin) + xyXoffset
		yy = XYScale * ZoomXY * (ymax - y2) + xyYoffset
		' Math.Ceiling keeps any positive extent at least 1 pixel, so a thin rectangle still
		' shows.
		w = Math.Ceiling(XYScale * ZoomXY * (x2 - x1))
		H = Math.Ceiling(XYScale * ZoomXY * (y2 - y1))
		getRectXY = New Rectangle(xx, yy, w, H)
	End Function
	Public Function getRectXZ(ByVal x1 As Double, ByVal z1 As Double, ByVal x2 As Double, ByVal z2 As Double) As Rectangle
		'----------------------------------------------------------------------
		'Returns a rectangle specified in xz space but that accounts for
		'----------------------------------------------------------------------
		'zooming and dragging
		'----------------------------------------------------------------------
		Dim xx As Integer
		Dim zz As Integer
		Dim w As Integer
		Dim H As Integer
		Dim xmin As Double
		Dim zmin As Double
		Dim xmax As Double
		Dim zmax As Double
		xmin = ModelsXmin
		zmin = ModelsZmin
		xmax = ModelsXmax
		zmax = ModelsZmax
		xx = XZScale * ZoomXZ * (x1 - xmin) + xzXoffset
		' zmax - z2 is the same flip as getXZz, so the top edge of the rectangle comes from the
		' larger z.
		zz = XZScale * ZoomXZ * (zmax - z2) + xzZoffset
		w = Math.Ceiling(XZScale * ZoomXZ * (x2 - x1))
		H = Math.Ceiling(XZScale * ZoomXZ * (z2 - z1))
		getRectXZ = New Rectangle(xx, zz, w, H)
	End Function
	Public Function getRectYZ(ByVal y1 As Double, ByVal z1 As Double, ByVal y2 As Double, ByVal z2 As Double) As Rectangle
		'----------------------------------------------------------------------
		'Returns a rectangle specified in yz space but that accounts for
		'----------------------------------------------------------------------
		'zooming and dragging
		'----------------------------------------------------------------------
		Dim yy As Integer
		Dim zz As Integer
		Dim w As Integer
		Dim H As Integer
		Dim ymin As Double
		Dim zmin As Double
		Dim ymax As Double
		Dim zmax As Double
		ymin = ModelsYmin
		zmin = ModelsZmin
		ymax = ModelsYmax
		zmax = ModelsZmax
		yy = YZScale * ZoomYZ * (y1 - ymin) + yzYoffset
		' y1 gives the left edge and z2 the top edge, following the YZ view's axes.
		zz = YZScale * ZoomYZ * (zmax - z2) + yzZoffset
		w = Math.Ceiling(YZScale * ZoomYZ * (y2 - y1))
		H = Math.Ceiling(YZScale * ZoomYZ * (z2 - z1))
		getRectYZ = New Rectangle(yy, zz, w, H)
	End Function
	Public Sub DrawLineXY(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
		'----------------------------------------------------------------------
		'Draws a line segment  for in the xy plane accounting for
		'----------------------------------------------------------------------
		'zoomign and dragging
		'----------------------------------------------------------------------
		Dim px1 As Single
		Dim pY1 As Single
		Dim px2 As Single
		Dim pY2 As Single
		Dim PicboxImage As Image
		' Both endpoints are projected and kept as Single, so the segment keeps sub-pixel
		' positions instead of snapping to whole pixels.
		px1 = getXYx(x1)
		pY1 = getXYy(y1)
		px2 = getXYx(x2)
		pY2 = getXYy(y2)
		If temp Then
			PicboxImage = frmDraw3d_xy.PicBox.Image
		Else
			PicboxImage = frmDraw3d_xy.PicBox.BackgroundImage
		End If
		Dim DrawArea As Graphics
		DrawArea = Graphics.FromImage(PicboxImage)
		DrawArea.DrawLine(pen, px1, pY1, px2, pY2)
		DrawArea.Dispose()
	End Sub
	Public Sub DrawLineXZ(ByVal x1 As Double, ByVal z1 As Double, ByVal x2 As Double, ByVal z2 As Double, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
		'----------------------------------------------------------------------
		'Draws a line segment for in the xz plane accounting for
		'----------------------------------------------------------------------
		'zoomign and dragging
		'----------------------------------------------------------------------
		Dim px1 As Single
		Dim pZ1 As Single
		Dim px2 As Single
		Dim pZ2 As Single
		Dim PicboxImage As Image
		' Projects the endpoints through the XZ mapping, x across and z up, before choosing the
		' image layer.
		px1 = getXZx(x1)
		pZ1 = getXZz(z1)
		px2 = getXZx(x2)
		pZ2 = getXZz(z2)
		If temp Then
			PicboxImage = frmDraw3d_xz.PicBox.Image
		Else
			PicboxImage = frmDraw3d_xz.PicBox.BackgroundImage
		End If
		Dim DrawArea As Graphics
		DrawArea = Graphics.FromImage(PicboxImage)
		DrawArea.DrawLine(pen, px1, pZ1, px2, pZ2)
		DrawArea.Dispose()
	End Sub
	Public Sub DrawLineYZ(ByVal y1 As Double, ByVal z1 As Double, ByVal y2 As Double, ByVal z2 As Double, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
		'----------------------------------------------------------------------
		'Draws a line segment  for in the yz plane accounting for
		'----------------------------------------------------------------------
		'zoomign and dragging
		'----------------------------------------------------------------------
		Dim py1 As Single
		Dim pZ1 As Single
		Dim py2 As Single
		Dim pZ2 As Single
		Dim PicboxImage As Image
		' Projects the endpoints through the YZ mapping, y across and z up.
		py1 = getYZy(y1)
		pZ1 = getYZz(z1)
		py2 = getYZy(y2)
		pZ2 = getYZz(z2)
		If temp Then
			PicboxImage = frmDraw3d_yz.PicBox.Image
		Else
			PicboxImage = frmDraw3d_yz.PicBox.BackgroundImage
		End If
		Dim DrawArea As Graphics
		DrawArea = Graphics.FromImage(PicboxImage)
		DrawArea.DrawLine(pen, py1, pZ1, py2, pZ2)
		DrawArea.Dispose()
	End Sub
	Public Sub DrawLine(ByVal x1 As Double, ByVal y1 As Double, ByVal z1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal z2 As Double, ByVal pen As Pen, ByVal temp As Boolean, ByVal draw2d As Draw2DWindow)
		' Each view gets the two coordinates it shows: XY takes (x, y), XZ takes (x, z) and YZ
		' takes (y, z). All passes every test, so one call can draw the segment in three views; a
		' value matching none of the tested members draws nothing.
		If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XY Then
			DrawLineXY(x1, y1, x2, y2, pen, temp)
		End If
		If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XZ Then
			DrawLineXZ(x1, z1, x2, z2, pen, temp)
		End If
		If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.YZ Then
			DrawLineYZ(y1, z1, y2, z2, pen, temp)
		End If
	End Sub
	Public Sub DrawXSeg(ByVal X1 As Double, ByVal X2 As Double, ByVal Y As Double, ByVal z As Double, ByVal pen As Pen, ByVal temp As Boolean)
		'----------------------------------------------------------------------
		'Draws the line segment for the X direction in the both the
		'----------------------------------------------------------------------
		'xy and xz planes
		'----------------------------------------------------------------------
		DrawLineXY(X1, Y, X2, Y, pen, temp)
		' A segment along X at fixed Y and z shows as a line in the XY and XZ views; in YZ both
		' ends would fall on one point, so that view is left out.
		DrawLineXZ(X1, z, X2, z, pen, temp)
	End Sub
	Public Sub DrawYSeg(ByVal Y1 As Double, ByVal Y2 As Double, ByVal x As Double, ByVal z As Double, ByVal pen As Pen, ByVal temp As Boolean)
		'----------------------------------------------------------------------
		'Draws the line segment for the Y direction in both the
		'----------------------------------------------------------------------
		'yz and xy planes
		'----------------------------------------------------------------------
		DrawLineXY(x, Y1, x, Y2, pen, temp)
		' A segment along Y at fixed x and z is drawn in the XY and YZ views; in XZ it would be a
		' single point.
		DrawLineYZ(Y1, z, Y2, z, pen, temp)
	End Sub
	Public Sub DrawZSeg(ByVal Z1 As Double, ByVal Z2 As Double, ByVal x As Double, ByVal Y As Double, ByVal pen As Pen, ByVal temp As Boolean)
		'----------------------------------------------------------------------
		'Draws the line segment for the Z direction in both the
		'----------------------------------------------------------------------
		'zx and zy planes
		'----------------------------------------------------------------------
		DrawLineXZ(x, Z1, x, Z2, pen, temp)
		' A segment along Z at fixed x and Y is drawn in the XZ and YZ views; in XY it would be a
		' single point.
		DrawLineYZ(Y, Z1, Y, Z2, pen, temp)
	End Sub
	Public Sub DrawPSetXY(ByVal x1 As Double, ByVal y1 As Double, ByVal brush As Brush, Optional ByVal diam As Byte = 4, Optional ByVal temp As Boolean = False)
		'----------------------------------------------------------------------
		'Draws a point
		'----------------------------------------------------------------------
		Dim pX As Single
		Dim pY As Single
		Dim PicboxImage As Image
		pX = getXYx(x1)
		pY = getXYy(y1)
		' Moving by diam / 2 turns the centre into the ellipse's top-left corner, so the dot is
		' centred on the point and stays diam pixels across at every zoom. With diam 5 at pixel
		' (100, 60) the dot's box starts at (97.5, 57.5).
		pX = pX - diam / 2
		pY = pY - diam / 2
		If temp Then
			PicboxImage = frmDraw3d_xy.PicBox.Image
		Else
			PicboxImage = frmDraw3d_xy.PicBox.BackgroundImage
		End If
		Dim DrawArea As Graphics
		DrawArea = Graphics.FromImage(PicboxImage)
		DrawArea.FillEllipse(brush, pX, pY, CSng(diam), CSng(diam))
		DrawArea.Dispose()
	End Sub
	Public Sub DrawPSetXZ(ByVal x1 As Double, ByVal z1 As Double, ByVal brush As Brush, Optional ByVal diam As Byte = 4, Optional ByVal temp As Boolean = False)
		'----------------------------------------------------------------------
		'Draws a point
		'----------------------------------------------------------------------
		Dim pX As Single
		Dim pZ As Single
		Dim PicboxImage As Image
		pX = getXZx(x1)
		pZ = getXZz(z1)
		pX = pX - diam / 2
		' Same centring as DrawPSetXY, on the XZ view.
		pZ = pZ - diam / 2
		If temp Then
			PicboxImage = frmDraw3d_xz.PicBox.Image
		Else
			PicboxImage = frmDraw3d_xz.PicBox.BackgroundImage
		End If
		Dim DrawArea As Graphics
		DrawArea = Graphics.FromImage(PicboxImage)
		DrawArea.FillEllipse(brush, pX, pZ, CSng(diam), CSng(diam))
		DrawArea.Dispose()
	End Sub
	Public Sub DrawPSetYZ(ByVal y1 As Double, ByVal z1 As Double, ByVal brush As Brush, Optional ByVal diam As Byte = 4, Optional ByVal temp As Boolean = False)
		'----------------------------------------------------------------------
		'Draws a point
		'----------------------------------------------------------------------
		Dim py As Single
		Dim pZ As Single
		Dim PicboxImage As Image
		py = getYZy(y1)
		pZ = getYZz(z1)
		py = py - diam / 2
		' Same centring as DrawPSetXY, on the YZ view.
		pZ = pZ - diam / 2
		If temp Then
			PicboxImage = frmDraw3d_yz.PicBox.Image
		Else
			PicboxImage = frmDraw3d_yz.PicBox.BackgroundImage
		End If
		Dim DrawArea As Graphics
		DrawArea = Graphics.FromImage(PicboxImage)
		DrawArea.FillEllipse(brush, py, pZ, CSng(diam), CSng(diam))
		DrawArea.Dispose()
	End Sub
	Public Sub DrawPSet(ByVal x1 As Double, ByVal y1 As Double, ByVal z1 As Double, ByVal brush As Brush, ByVal temp As Boolean, ByVal draw2d As Draw2DWindow, Optional ByVal diam As Byte = 4)
		' Each chosen view gets a filled dot diam pixels across.
		If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XY Then
			DrawPSetXY(x1, y1, brush, diam, temp)
		End If
		If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XZ Then
			DrawPSetXZ(x1, z1, brush, diam, temp)
		End If
		If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.YZ Then
			DrawPSetYZ(y1, z1, brush, diam, temp)
		End If
	End Sub
	Public Sub DrawStrXY(ByVal str As String, ByVal font As Font, ByVal x1 As Single, ByVal y1 As Single, ByVal color As Brush, Optional ByVal temp As Boolean = False, Optional ByVal background As Boolean = False)
		Dim pX As Single
		Dim pY As Single
		Dim PicboxImage As Image
		Dim DrawArea As Graphics
		pX = getXYx(x1)
		' The text's top-left corner sits on the projected point, so text placed at a model
		' location hangs below and to the right of it.
		pY = getXYy(y1)
		If temp Then
			PicboxImage = frmDraw3d_xy.PicBox.Image
		Else
			PicboxImage = frmDraw3d_xy.PicBox.BackgroundImage
		End If
		DrawArea = Graphics.FromImage(PicboxImage)
		If background Then
			Dim BColor As SolidBrush
			BColor = New SolidBrush(EMod.BackgroundColor)
			' The box is 8 pixels per character by 15 high whatever the font, so large or long
			' text can run past it.
			DrawArea.FillRectangle(BColor, pX, pY, CSng(str.Length * 8), 15.0F)
			BColor.Dispose()
		End If
		DrawArea.DrawString(str, font, color, pX, pY)
		DrawArea.Dispose()
	End Sub
	Public Sub DrawStrXZ(ByVal str As String, ByVal font As Font, ByVal x1 As Single, ByVal z1 As Single, ByVal color As Brush, Optional ByVal temp As Boolean = False, Optional ByVal background As Boolean = False)
		Dim pX As Single
		Dim pZ As Single
		Dim ftBrush As SolidBrush
		Dim PicboxImage As Image
		Dim DrawArea As Graphics
		' Text is anchored at the projected x, z point in the same way as DrawStrXY.
		pX = getXZx(x1)
		pZ = getXZz(z1)
		ftBrush = New SolidBrush(LinePen.Color)
		If temp Then
			PicboxImage = frmDraw3d_xz.PicBox.Image
		Else
			PicboxImage = frmDraw3d_xz.PicBox.BackgroundImage
		End If
		DrawArea = Graphics.FromImage(PicboxImage)
		If background Then
			Dim BColor As SolidBrush
			BColor = New SolidBrush(EMod.BackgroundColor)
			DrawArea.FillRectangle(BColor, pX, pZ, CSng(str.Length * 8), 15.0F)
			BColor.Dispose()
		End If
		DrawArea.DrawString(str, font, color, pX, pZ)
		DrawArea.Dispose()
	End Sub
	Public Sub DrawStrYZ(ByVal str As String, ByVal font As Font, ByVal y1 As Single, ByVal z1 As Single, ByVal color As Brush, Optional ByVal temp As Boolean = False, Optional ByVal background As Boolean = False)
		Dim py As Single
		Dim pZ As Single
		Dim ftBrush As SolidBrush
		Dim PicboxImage As Image
		Dim DrawArea As Graphics
		' Text is anchored at the projected y, z point in the same way as DrawStrXY.
		py = getYZy(y1)
		pZ = getYZz(z1)
		ftBrush = New SolidBrush(LinePen.Color)
		If temp Then
			PicboxImage = frmDraw3d_yz.PicBox.Image
		Else
			PicboxImage = frmDraw3d_yz.PicBox.BackgroundImage
		End If
		DrawArea = Graphics.FromImage(PicboxImage)
		If background Then
			Dim BColor As SolidBrush
			BColor = New SolidBrush(EMod.BackgroundColor)
			DrawArea.FillRectangle(BColor, py, pZ, CSng(str.Length * 8), 15.0F)
			BColor.Dispose()
		End If
		DrawArea.DrawString(str, font, color, py, pZ)
		DrawArea.Dispose()
	End Sub
	Public Sub DrawTriXY(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal x3 As Single, ByVal y3 As Single, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
		' The three edges close the triangle back to the first vertex; each edge opens and
		' disposes its own Graphics on the chosen image.
		DrawLineXY(x1, y1, x2, y2, pen, temp)
		DrawLineXY(x2, y2, x3, y3, pen, temp)
		DrawLineXY(x3, y3, x1, y1, pen, temp)
	End Sub
	Public Sub DrawTriXZ(ByVal x1 As Single, ByVal z1 As Single, ByVal x2 As Single, ByVal z2 As Single, ByVal x3 As Single, ByVal z3 As Single, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
		' Outlines a triangle in the XZ view from three DrawLineXZ edges.
		DrawLineXZ(x1, z1, x2, z2, pen, temp)
		DrawLineXZ(x2, z2, x3, z3, pen, temp)
		DrawLineXZ(x3, z3, x1, z1, pen, temp)
	End Sub
	Public Sub DrawTriYZ(ByVal y1 As Single, ByVal z1 As Single, ByVal y2 As Single, ByVal z2 As Single, ByVal y3 As Single, ByVal z3 As Single, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
		' Outlines a triangle in the YZ view from three DrawLineYZ edges.
		DrawLineYZ(y1, z1, y2, z2, pen, temp)
		DrawLineYZ(y2, z2, y3, z3, pen, temp)
		DrawLineYZ(y3, z3, y1, z1, pen, temp)
	End Sub
	Public Sub DrawOvalXY(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
		Dim px1 As Single
		Dim pY1 As Single
		Dim w As Single
		Dim H As Single
		Dim xmin As Single
		Dim ymin As Single
		Dim xmax As Single
		Dim ymax As Single
		Dim PicboxImage As Image
		xmin = ModelsXmin
		ymin = ModelsYmin
		xmax = ModelsXmax
		ymax = ModelsYmax
		' The ellipse is inscribed in the model box from (x1, y1) to (x2, y2), placed like
		' getRectXY with the top-left from x1 and y2. It is kept in Single without rounding or
		' Math.Ceiling, and the bounds are Single too, so large coordinates keep only about seven
		' significant digits.
		px1 = XYScale * ZoomXY * (x1 - xmin) + xyXoffset
		pY1 = XYScale * ZoomXY * (ymax - y2) + xyYoffset
		w = XYScale * ZoomXY * (x2 - x1)
		H = XYScale * ZoomXY * (y2 - y1)
		If temp Then
			PicboxImage = frmDraw3d_xy.PicBox.Image
		Else
			PicboxImage = frmDraw3d_xy.PicBox.BackgroundImage
		End If
		Dim DrawArea As Graphics
		DrawArea = Graphics.FromImage(PicboxImage)
		DrawArea.DrawEllipse(pen, px1, pY1, w, H)
		DrawArea.Dispose()
	End Sub
	Public Sub DrawOvalXZ(ByVal x1 As Single, ByVal z1 As Single, ByVal x2 As Single, ByVal z2 As Single, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
		Dim px1 As Single
		Dim pZ1 As Single
		Dim w As Single
		Dim H As Single
		Dim xmin As Single
		Dim zmin As Single
		Dim xmax As Single
		Dim zmax As Single
		Dim PicboxImage As Image
		xmin = ModelsXmin
		zmin = ModelsZmin
		xmax = ModelsXmax
		zmax = ModelsZmax
		' Places the ellipse's box like getRectXZ, top-left from x1 and z2, in unrounded Single
		' pixels.
		px1 = XZScale * ZoomXZ * (x1 - xmin) + xzXoffset
		pZ1 = XZScale * ZoomXZ * (zmax - z2) + xzZoffset
		w = XZScale * ZoomXZ * (x2 - x1)
		H = XZScale * ZoomXZ * (z2 - z1)
		If temp Then
			PicboxImage = frmDraw3d_xz.PicBox.Image
		Else
			PicboxImage = frmDraw3d_xz.PicBox.BackgroundImage
		End If
		Dim DrawArea As Graphics
		DrawArea = Graphics.FromImage(PicboxImage)
		DrawArea.DrawEllipse(pen, px1, pZ1, w, H)
		DrawArea.Dispose()
	End Sub
	Public Sub DrawOvalYZ(ByVal y1 As Single, ByVal z1 As Single, ByVal y2 As Single, ByVal z2 As Single, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
		Dim py1 As Single
		Dim pZ1 As Single
		Dim w As Single
		Dim H As Single
		Dim ymin As Single
		Dim zmin As Single
		Dim ymax As Single
		Dim zmax As Single
		Dim PicboxImage As Image
		ymin = ModelsYmin
		zmin = ModelsZmin
		ymax = ModelsYmax
		zmax = ModelsZmax
		' Places the ellipse's box like getRectYZ, top-left from y1 and z2, in unrounded Single
		' pixels.
		py1 = YZScale * ZoomYZ * (y1 - ymin) + yzYoffset
		pZ1 = YZScale * ZoomYZ * (zmax - z2) + yzZoffset
		w = YZScale * ZoomYZ * (y2 - y1)
		H = YZScale * ZoomYZ * (z2 - z1)
		If temp Then
			PicboxImage = frmDraw3d_yz.PicBox.Image
		Else
			PicboxImage = frmDraw3d_yz.PicBox.BackgroundImage
		End If
		Dim DrawArea As Graphics
		DrawArea = Graphics.FromImage(PicboxImage)
		DrawArea.DrawEllipse(pen, py1, pZ1, w, H)
		DrawArea.Dispose()
	End Sub
End Module
