' A Windows form for creating, listing, editing and deleting 2D solids held in CMod.Solid2Ds.
' ModifyRadioButton switches between two modes: create mode shows the name panel and Apply, and
' modify mode shows the list and the two modify buttons. Batch operations pass the selected solids
' to Solid2D methods as one space-separated string of names. Every handler catches its exceptions
' and reports them through User.PrintErr, so a thrown validation error just cancels that action.
Option Explicit On
Imports XPTable.Models
Imports GlbMatData
Imports System.Windows.Forms
imports System.Linq


Public Class formSolid2D


  ''' <summary>
  ''' After the list is refilled, HidePanel is moved to sit 3 pixels below it, following whatever
  ''' height the list now has.
  ''' </summary>
  Public Sub RefreshListBox()
    User.RefreshListboxList(NameListBox, CMod.Solid2Ds, 10)
    HidePanel.Top = Me.NameListBox.Top + Me.NameListBox.Height + 3
  End Sub

  ''' <summary>
  ''' ByRef lets callers pass NameTextBox.Text directly: Visual Basic copies the property in and
  ''' writes the new name back to the box on return.
  ''' </summary>
  Private Sub newName(ByRef name_ As String)
    name_ = "Sol2D_" & User.getNextNameIndex("Sol2D_", CMod.Solid2Ds)
  End Sub

  Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
    Try
      RemoveTab(TabFrmSolid2D)
    Catch ex As Exception
      User.PrintErr(ex, False)
    End Try
  End Sub

  ''' <summary>
  ''' Checked means modify mode. Unchecked means create mode, which also pre-fills a fresh default
  ''' name.
  ''' </summary>
  Private Sub ModifyRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyRadioButton.CheckedChanged
    Try
      If ModifyRadioButton.Checked = True Then
        RefreshListBox()
        ' make visible
        ListPanel.Left = NamePanel.Left
        NamePanel.Visible = False
        ListPanel.Visible = True

        btnApplyProps.Visible = True
        btnApplySolids.Visible = True

        ApplyButton.Visible = False
        ' With Apply hidden, Close is centred in the bottom panel. In create mode it sits 3 pixels
        ' to the right of Apply instead.
        CloseButton.Left = CInt(Me.BottomPanel.Width / 2 - Me.CloseButton.Width / 2)
      Else
        ListPanel.Visible = False
        NamePanel.Visible = True
        newName(NameTextBox.Text)
        btnApplyProps.Visible = False
        btnApplySolids.Visible = False

        CloseButton.Left = ApplyButton.Left + ApplyButton.Width + 3
        ApplyButton.Visible = True
      End If

      User.resetTextBoxSelection()
    Catch ex As Exception
      User.PrintErr(ex, False)
    End Try
  End Sub


  ''' <summary>
  ''' The region text is taken as the solid's plane geometry. A duplicate name throws before
  ''' anything is created. On success the name is advanced and the region is cleared, ready for the
  ''' next entry.
  ''' </summary>
  Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
    Try

      Dim plane As String = ""
      plane = (User.getStringFromMLTextBox(CtlGeomSelect1.RegionTextBox))

      ' check for existing name (each solid2D should have a unique name)
      If User.ObjectExistsInList(NameTextBox.Text, CMod.Solid2Ds) Then
        Throw New Exception("Name already exists.")
      End If

      Dim solid As New GlbSolid2D.Solid2D
      solid.create_solid2d(NameTextBox.Text, cbomat.Text, txtThickness.Text, plane, CStr(IncludeCheckBox.Checked))

      newName(NameTextBox.Text)
      User.resetTextBoxSelection()
      CtlGeomSelect1.RegionTextBox.Text = ""

    Catch ex As Exception
      User.PrintErr(ex, False)
    End Try
  End Sub

  ''' <summary>
  ''' Each selected solid's name is added with a trailing space. With nothing selected, an empty
  ''' string is passed to the delete call.
  ''' </summary>
  Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
    Try
      Dim s As String = ""

      For k As Integer = Me.NameListBox.SelectedItems.Count - 1 To 0 Step -1
        Dim tmpSolid2D As GlbSolid2D.Solid2D = CType(Me.NameListBox.SelectedItems(k), GlbSolid2D.Solid2D)
        s += tmpSolid2D.name + " "
      Next

      Dim solid As New GlbSolid2D.Solid2D
      solid.delete_solid2ds(s)

      RefreshListBox()
    Catch ex As Exception
      User.PrintErr(ex, False)
    End Try
  End Sub

  ''' <summary>
  ''' Shows the first selected solid in the editors. CurrentGeometry is rebuilt from its surfaces so
  ''' the region text lists them space-separated. A null selection leaves the fields as they are.
  ''' </summary>
  Private Sub NameListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameListBox.SelectedIndexChanged
    Try
      Dim solid As GlbSolid2D.Solid2D = CType(NameListBox.SelectedItem, GlbSolid2D.Solid2D)
      If Not solid Is Nothing Then
        NameTextBox.Text = solid.name
        IncludeCheckBox.Checked = solid.include
        cbomat.Text = solid.mat.Name
        txtThickness.Text = CStr(solid.thickness)
        CurrentGeometry.Clear()

        For Each surf As GlbSurface.Surface In solid.surfs
          CurrentGeometry.Add(surf)
        Next

        CtlGeomSelect1.RegionTextBox.Text = User.getStringOfList(CurrentGeometry, " ")
      End If
    Catch ex As Exception
      User.PrintErr(ex, False)
    End Try
  End Sub

  Private Sub formSolid2D_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    Try
      Call User.UpdateMaterialBox(cbomat)

    Catch ex As Exception
      User.PrintErr(ex, False)
    End Try
  End Sub

  ''' <summary>
  ''' The material list is reloaded every time the form is shown, not only on Load, so materials
  ''' added while it was hidden appear.
  ''' </summary>
  Private Sub formSolid2D_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
    Try
      If Me.Visible Then
        User.UpdateMaterialBox(cbomat)
      End If
    Catch ex As Exception
      User.PrintErr(ex, False)
    End Try
  End Sub

  ''' <summary>
  ''' Points to AddRemoveTextBox while the extra-select panel is visible, otherwise to
  ''' RegionTextBox. Set copies only the Text of the given box and never replaces the control.
  ''' </summary>
  Public Property SurfSolTextBox() As TextBox
    Get
      If Me.CtlGeomSelect1.pnlExtraSelect.Visible Then
        Return Me.CtlGeomSelect1.AddRemoveTextBox
      End If
      Return Me.CtlGeomSelect1.RegionTextBox
    End Get
    Set(ByVal value As TextBox)
      If Me.CtlGeomSelect1.pnlExtraSelect.Visible Then
        Me.CtlGeomSelect1.AddRemoveTextBox.Text = value.Text
      Else
        Me.CtlGeomSelect1.RegionTextBox.Text = value.Text
      End If
    End Set

  End Property

  ''' <summary>
  ''' Only one call is made, on the first selected solid, but it receives the names of all selected
  ''' solids and the region's surfaces.
  ''' </summary>
  Private Sub btnApplySolids_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplySolids.Click
    Try
      If NameListBox.SelectedItem Is Nothing Then
        Throw New Exception("No 2D Solids Selected")
      End If
      Dim prevSolid As GlbSolid2D.Solid2D = CType(NameListBox.SelectedItem, GlbSolid2D.Solid2D)

      Dim prevName As String = ""
      For Each solid As GlbSolid2D.Solid2D In Me.NameListBox.SelectedItems
        prevName += solid.name + " "
      Next

      Dim surfaces As String = ""
      surfaces = (User.getStringFromMLTextBox(CtlGeomSelect1.RegionTextBox))
      prevSolid.modify_solid2d_plane(prevName, surfaces)
      User.resetTextBoxSelection()
    Catch ex As Exception
      User.PrintErr(ex, False)
    End Try
  End Sub

  ''' <summary>
  ''' Applies the current material and thickness text to every selected solid by name, through a
  ''' single call on the first selected object.
  ''' </summary>
  Private Sub btnApplyProps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyProps.Click
    Try
      If NameListBox.SelectedItem Is Nothing Then
        Throw New Exception("No 2D Solids Selected")
      End If
      Dim prevSolid As GlbSolid2D.Solid2D = CType(NameListBox.SelectedItem, GlbSolid2D.Solid2D)

      Dim prevName As String = ""
      For Each solid As GlbSolid2D.Solid2D In Me.NameListBox.SelectedItems
        prevName += solid.name + " "
      Next

      prevSolid.modify_solid2d_data(prevName, cbomat.Text, txtThickness.Text)
      User.resetTextBoxSelection()
    Catch ex As Exception
      User.PrintErr(ex, False)
    End Try
  End Sub


End Class
