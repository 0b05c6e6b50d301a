' Saves in-memory project data to the database by clearing whole tables and writing them again:
' board layer stacks, Paraview object names, and flow bars with their points and segments. Each
' save routine points its table adapters at the shared MDI3D.OleDbConnection2 and calls their
' parameterless Delete first. It then builds rows in new detached DataTables from collections held
' on CMod, writes them with Update and marks them accepted. Child rows refer to their parent only
' by name and by list position, so their IDs are worked out again on every save.
Imports ElectroFlo.GlbLayer
Imports System.Data.OleDb
Imports ElectroFlo.GlbAssembly
Imports ElectroFlo.GlbGroup

Partial Module GlbDataBase
  Partial Public Class DataBase
    Public Enum ImportType As Integer
      All = 0
      Part = 1
      Assembly = 2
    End Enum
    Public Sub SaveBoardLayersToDB()
      Dim objBoardTA As New dsEFloTableAdapters.BoardTableAdapter
      Dim objBoardLayerTA As New dsEFloTableAdapters.BoardLayerTableAdapter
      Dim objBoardTable As dsEFlo.BoardDataTable
      Dim objBoardLayerTable As dsEFlo.BoardLayerDataTable
      Dim objBoardRow As dsEFlo.BoardRow
      Dim objBoardLayerRow As dsEFlo.BoardLayerRow
      Dim objBoardLayer As BoardLayers
      Dim objLayer As Layer

      objBoardTA.Connection = MDI3D.OleDbConnection2
      objBoardLayerTA.Connection = MDI3D.OleDbConnection2
      objBoardTable = New dsEFlo.BoardDataTable
      objBoardLayerTable = New dsEFlo.BoardLayerDataTable
      ' Delete runs before any rows are built, so each save replaces the stored boards and layers
      ' instead of merging with them.
      objBoardTA.Delete()
      objBoardLayerTA.Delete()
      For Each objBoardLayer In CMod.lstBoardsLayers.Values
        objBoardRow = objBoardTable.NewBoardRow ' make new row
        objBoardRow.BoardName = objBoardLayer.Board.Name
        objBoardRow.IncludeAllLayers = objBoardLayer.IncludeAllLayers
        ' A board with no generated material is stored with an empty name rather than a null.
        If objBoardLayer.GeneratedBoardMat Is Nothing Then
          objBoardRow.OriginalBoardMatName = ""
        Else
          objBoardRow.OriginalBoardMatName = objBoardLayer.GeneratedBoardMat.Name
        End If
        objBoardRow.SpecifyDimension = objBoardLayer.SpecifyDimension
        objBoardRow.TopOfBoardIsLayer = objBoardLayer.TopOfBoardIsLayer
        objBoardRow.RecreateMatAtRun = objBoardLayer.RecreateMatAtRun
        For Each objLayer In objBoardLayer.lstLayers

          objBoardLayerRow = objBoardLayerTable.NewBoardLayerRow
          objBoardLayerRow.Amin = objLayer.Amin
          objBoardLayerRow.BoardName = objBoardLayer.Board.Name
          ' The layer ID is its position in the board's stack, so layers A, B, C get 0, 1, 2.
          ' IndexOf finds the first match, so a Layer object listed twice gets the same ID twice.
          ' CShort throws OverflowException if a position is above 32767.
          objBoardLayerRow.ID = CShort(objBoardLayer.lstLayers.IndexOf(objLayer))
          objBoardLayerRow.InOzCu = objLayer.InOzCu
          objBoardLayerRow.matName = objLayer.mat.Name
          objBoardLayerRow.OzCopper = CSng(objLayer.OzCopper)
          ' A solid name is kept only when the board includes all layers and the layer has a
          ' solid; every other case stores an empty string.
          If objBoardLayer.IncludeAllLayers Then
            If objLayer.realSolid IsNot Nothing Then
              objBoardLayerRow.realSolidName = objLayer.realSolid.Name
            Else
              objBoardLayerRow.realSolidName = ""
            End If
          Else
            objBoardLayerRow.realSolidName = ""
          End If
          objBoardLayerRow.Thickness = objLayer.Thickness
          objBoardLayerTable.Rows.Add(objBoardLayerRow)
        Next
        ' The board row is added after its layer rows, but boards and layers are in separate
        ' tables, so this order has no effect on what gets stored.
        objBoardTable.Rows.Add(objBoardRow)
      Next
      ' Boards are written before layers. AcceptChanges then marks the rows unchanged, so a second
      ' Update on these tables would send nothing.
      objBoardTA.Update(objBoardTable)
      objBoardLayerTA.Update(objBoardLayerTable)
      objBoardTable.AcceptChanges()
      objBoardLayerTable.AcceptChanges()
    End Sub
    Private Sub SaveParaviewObjectsToDB()
      Dim objParaviewObjectsTA As New dsEFloTableAdapters.ParaviewObjectsTableAdapter
      Dim objParaviewObjectsTable As dsEFlo.ParaviewObjectsDataTable
      Dim objParaviewObjectsRow As dsEFlo.ParaviewObjectsRow
      Dim objAssembly As GlbAssembly.Assembly
      Dim objGroup As GlbGroup.Group
      Dim objPart As GlbAssembly.PaRt

      objParaviewObjectsTA.Connection = MDI3D.OleDbConnection2
      objParaviewObjectsTable = New dsEFlo.ParaviewObjectsDataTable
      ' One row is written per assembly, then per group, then per part, and objType tells the
      ' three kinds apart.
      objParaviewObjectsTA.Delete()
      For Each objAssembly In CMod.ParaviewVars.AssemblyList
        objParaviewObjectsRow = objParaviewObjectsTable.NewParaviewObjectsRow
        objParaviewObjectsRow.objName = objAssembly.Name
        objParaviewObjectsRow.objType = "Assembly"
        objParaviewObjectsTable.Rows.Add(objParaviewObjectsRow)

      Next
      For Each objGroup In CMod.ParaviewVars.GroupList
        Dim objGroupRow As dsEFlo.ParaviewObjectsRow = objParaviewObjectsTable.NewParaviewObjectsRow
        objGroupRow.objName = objGroup.Name
        objGroupRow.objType = "Group"
        objParaviewObjectsTable.Rows.Add(objGroupRow)
      Next
      For Each objPart In CMod.ParaviewVars.PartList
        Dim objPartRow As dsEFlo.ParaviewObjectsRow = objParaviewObjectsTable.NewParaviewObjectsRow
        ' Parts are named by ToString, while assemblies and groups use Name.
        objPartRow.objName = objPart.ToString
        objPartRow.objType = "Part"
        objParaviewObjectsTable.Rows.Add(objPartRow)
      Next
      objParaviewObjectsTA.Update(objParaviewObjectsTable)
      objParaviewObjectsTable.AcceptChanges()
    End Sub

    Private Sub SaveFlowBarsToDB()
      Dim objFlowBarTA As New dsEFloTableAdapters.FlowBarTableAdapter
      Dim objFBSegmentTA As New dsEFloTableAdapters.FBSegmentTableAdapter
      Dim objFBPointTA As New dsEFloTableAdapters.FBPointTableAdapter
      Dim objFlowBarTable As dsEFlo.FlowBarDataTable
      Dim objFlowBarRow As dsEFlo.FlowBarRow
      Dim objFBSegmentTable As dsEFlo.FBSegmentDataTable
      Dim objFBSegmentRow As dsEFlo.FBSegmentRow
      Dim objFlowBar As BCFlowBar.EFlowBar
      Dim objFBPointTable As dsEFlo.FBPointDataTable
      Dim objFBPointRow As dsEFlo.FBPointRow
      Dim objFBPoint As BCFlowBar.EFlowBar.FBPoint
      Dim objSegment As BCFlowBar.EFlowBar.FBSegment
      Dim i As Integer

      objFlowBarTA.Connection = MDI3D.OleDbConnection2
      objFBSegmentTA.Connection = MDI3D.OleDbConnection2
      objFBPointTA.Connection = MDI3D.OleDbConnection2
      objFlowBarTable = New dsEFlo.FlowBarDataTable
      objFBSegmentTable = New dsEFlo.FBSegmentDataTable
      objFBPointTable = New dsEFlo.FBPointDataTable
      objFlowBarTA.Delete()
      objFBSegmentTA.Delete()
      objFBPointTA.Delete()
      For Each objFlowBar In CMod.lstFlowBars
        objFlowBarRow = objFlowBarTable.NewFlowBarRow()
        objFlowBarRow.FBName = objFlowBar.Name
        objFlowBarRow.Hidden = objFlowBar.Hidden
        objFlowBarRow.Include = objFlowBar.Include
        ' The counter starts again at 0 for each flow bar, so point IDs are unique only together
        ' with FBName.
        i = 0
        For Each objFBPoint In objFlowBar.lstPts
          objFBPointRow = objFBPointTable.NewFBPointRow
          objFBPointRow.ID = CShort(i)
          objFBPointRow.FBName = objFlowBar.Name
          objFBPointRow.X = objFBPoint.X
          objFBPointRow.Y = objFBPoint.Y
          objFBPointRow.Z = objFBPoint.Z
          objFBPointRow.blnInOut = objFBPoint.blnInletOutlet
          objFBPointRow.ptName = objFBPoint.Name
          objFBPointTable.Rows.Add(objFBPointRow)
          i += 1
        Next
        i = 0
        ' The counter is reused for segment IDs, which also start at 0 within each flow bar.
        For Each objSegment In objFlowBar.lstFBSegments
          objFBSegmentRow = objFBSegmentTable.NewFBSegmentRow
          objFBSegmentRow.FBName = objFlowBar.Name
          objFBSegmentRow.SegID = CShort(i)
          ' Segments point to their end points by position in lstPts, the same numbers saved as
          ' FBPoint IDs. For points P0, P1, P2 and a segment from P1 to P2, pt1ID is 1 and pt2ID
          ' is 2. A point that is not in the list gives -1.
          objFBSegmentRow.pt1ID = CShort(objFlowBar.lstPts.IndexOf(objSegment.ptStart))
          objFBSegmentRow.pt2ID = CShort(objFlowBar.lstPts.IndexOf(objSegment.ptEnd))
          objFBSegmentRow.Width = objSegment.Width
          objFBSegmentRow.Height = objSegment.Height
          ' Shape is stored as the text that CStr makes from it.
          objFBSegmentRow.Shape = CStr(objSegment.Shape)
          objFBSegmentRow.Roughness = objSegment.Roughness
          objFBSegmentTable.Rows.Add(objFBSegmentRow)
          i += 1
        Next
        objFlowBarTable.Rows.Add(objFlowBarRow)
      Next
      ' Updates run in this order: flow bars, then segments, then points, before the changes are
      ' accepted.
      objFlowBarTA.Update(objFlowBarTable)
      objFBSegmentTA.Update(objFBSegmentTable)
      objFBPointTA.Update(objFBPointTable)
      objFlowBarTable.AcceptChanges()
      objFBSegmentTable.AcceptChanges()
      objFBPointTable.AcceptChanges()
    End Sub
  End Class
End Module
