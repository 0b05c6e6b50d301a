' Defines the redraw-reason and 2D-view enumerations, builds the shared color spectrum, and
' provides the Draw command class that chooses which loaded models have their key planes or mesh
' drawn. CreateDelphiSpectrum refills the module-level SpectrumColors list from a fixed chain of
' anchor colors. Each Draw method follows one pattern: clear one module-level list (KeyModelsDrawn
' or MeshModelsDrawn), refill it from GlbModel.GlbModels, request a redraw through Draw_Model,
' then echo the command and a comment to the user. The list is rebuilt before Draw_Model is called
' so the redraw sees the new selection.
Option Strict Off
Option Explicit On
Imports XPTable.Models
Imports System.Drawing.Bitmap
Imports System.Drawing.Color
Imports System.Drawing.Point
Partial Module GlbDraw

    ''' <summary>
    ''' Reasons passed to Draw_Model to say what changed; every Draw command below passes
    ''' Non_Geom_Obj_Change because it only alters the lists of drawn models.
    ''' </summary>
    Public Enum DrawEnum
        Clear_Highlights
        Geometry_Change
        BC_Change
        Force_Draw
        Non_Geom_Obj_Change
        Selection_Change
        View_Change
        Refresh
    End Enum

    ''' <summary>
    ''' Names the three axis-pair planes, plus All to cover every one of them at once.
    ''' </summary>
    Public Enum Draw2DWindow
        XY
        XZ
        YZ
        All
    End Enum


    ''' <summary>
    ''' Rebuilds SpectrumColors as a chain of 52 fixed anchor colors running from violet through
    ''' blue, cyan-green, green, yellow and orange to dark red. Between each consecutive pair of
    ''' anchors, AddColors receives both endpoints and 0.2, so anything it appends to the list lands
    ''' between those two anchors. That gives 51 segments, and the final Reverse flips the whole
    ''' order.
    ''' </summary>
    Public Sub CreateDelphiSpectrum()
        ' Clearing first makes repeated calls replace the spectrum instead of appending a second
        ' copy.
        SpectrumColors.Clear()
        ' Alpha 255 makes every anchor fully opaque.
        Dim A As Short = 255
        Dim R As Integer = 216
        Dim G As Integer = 103
        Dim B As Integer = 255
        Dim R1 As Integer = 187
        Dim G1 As Integer = 89
        Dim B1 As Integer = 252
        ' The first anchor is added on its own; every later anchor is added right after the
        ' segment that ends at it, so each anchor appears exactly once.
        SpectrumColors.Add(Color.FromArgb(A, R, G, B))
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, R1, G1, B1))
        ' The end of the finished segment becomes the start of the next one, e.g. (187,89,252)
        ' ends segment one and starts segment two; the same shift precedes every later segment.
        R = R1 : G = G1 : B = B1
        R1 = 168 : G1 = 82 : B1 = 253
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        ' This literal equals the R1, G1, B1 set just above; if an anchor is edited, both places
        ' must change together.
        SpectrumColors.Add(Color.FromArgb(A, 168, 82, 253))
        R = R1 : G = G1 : B = B1
        R1 = 143 : G1 = 71 : B1 = 255
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 143, 71, 255))
        R = R1 : G = G1 : B = B1
        R1 = 125 : G1 = 57 : B1 = 254
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 125, 57, 254))
        R = R1 : G = G1 : B = B1
        R1 = 102 : G1 = 49 : B1 = 253
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 102, 49, 253))
        R = R1 : G = G1 : B = B1
        R1 = 86 : G1 = 40 : B1 = 253
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 86, 40, 253))
        R = R1 : G = G1 : B = B1
        R1 = 54 : G1 = 26 : B1 = 251
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 54, 26, 251))
        R = R1 : G = G1 : B = B1
        R1 = 41 : G1 = 19 : B1 = 252
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 41, 19, 252))
        R = R1 : G = G1 : B = B1
        R1 = 17 : G1 = 9 : B1 = 255
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 17, 9, 255))
        R = R1 : G = G1 : B = B1
        R1 = 0 : G1 = 1 : B1 = 252
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 0, 1, 252))
        R = R1 : G = G1 : B = B1
        R1 = 0 : G1 = 19 : B1 = 254
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 0, 19, 254))
        R = R1 : G = G1 : B = B1
        R1 = 3 : G1 = 39 : B1 = 255
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 3, 39, 255))
        R = R1 : G = G1 : B = B1
        R1 = 3 : G1 = 59 : B1 = 255
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 3, 59, 255))
        R = R1 : G = G1 : B = B1
        R1 = 0 : G1 = 82 : B1 = 254
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 0, 82, 254))
        R = R1 : G = G1 : B = B1
        R1 = 1 : G1 = 102 : B1 = 255
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 1, 102, 255))
        R = R1 : G = G1 : B = B1
        R1 = 0 : G1 = 105 : B1 = 255
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 0, 105, 255))
        R = R1 : G = G1 : B = B1
        R1 = 1 : G1 = 114 : B1 = 255
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 1, 114, 255))
        R = R1 : G = G1 : B = B1
        R1 = 0 : G1 = 123 : B1 = 255
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 0, 123, 255))
        R = R1 : G = G1 : B = B1
        R1 = 1 : G1 = 130 : B1 = 255
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 1, 130, 255))
        R = R1 : G = G1 : B = B1
        R1 = 0 : G1 = 140 : B1 = 255
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 0, 140, 255))
        R = R1 : G = G1 : B = B1
        R1 = 1 : G1 = 148 : B1 = 254
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 1, 148, 254))
        R = R1 : G = G1 : B = B1
        R1 = 1 : G1 = 152 : B1 = 255
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 1, 152, 255))
        R = R1 : G = G1 : B = B1
        ' From this anchor the blue channel starts falling while green rises, moving the chain
        ' from blue toward green.
        R1 = 0 : G1 = 167 : B1 = 237
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 0, 167, 237))
        R = R1 : G = G1 : B = B1
        R1 = 2 : G1 = 189 : B1 = 180
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 2, 189, 180))
        R = R1 : G = G1 : B = B1
        R1 = 2 : G1 = 211 : B1 = 130
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 2, 211, 130))
        R = R1 : G = G1 : B = B1
        R1 = 1 : G1 = 231 : B1 = 73
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 1, 231, 73))
        R = R1 : G = G1 : B = B1
        R1 = 0 : G1 = 251 : B1 = 18
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 0, 251, 18))
        R = R1 : G = G1 : B = B1
        R1 = 40 : G1 = 255 : B1 = 0
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 40, 255, 0))
        R = R1 : G = G1 : B = B1
        R1 = 157 : G1 = 255 : B1 = 0
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 157, 255, 0))
        R = R1 : G = G1 : B = B1
        ' Red reaches 255 while green stays high, giving yellow; the following anchors lower green
        ' step by step to move through orange toward red.
        R1 = 255 : G1 = 249 : B1 = 0
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 255, 249, 0))
        R = R1 : G = G1 : B = B1
        R1 = 252 : G1 = 242 : B1 = 0
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 252, 242, 0))
        R = R1 : G = G1 : B = B1
        R1 = 255 : G1 = 227 : B1 = 1
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 255, 227, 1))
        R = R1 : G = G1 : B = B1
        R1 = 255 : G1 = 211 : B1 = 1
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 255, 211, 1))
        R = R1 : G = G1 : B = B1
        R1 = 252 : G1 = 192 : B1 = 0
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 252, 192, 0))
        R = R1 : G = G1 : B = B1
        R1 = 255 : G1 = 172 : B1 = 3
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 255, 172, 3))
        R = R1 : G = G1 : B = B1
        R1 = 255 : G1 = 158 : B1 = 2
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 255, 158, 2))
        R = R1 : G = G1 : B = B1
        R1 = 255 : G1 = 142 : B1 = 1
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 255, 142, 1))
        R = R1 : G = G1 : B = B1
        R1 = 254 : G1 = 122 : B1 = 0
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 254, 122, 0))
        R = R1 : G = G1 : B = B1
        R1 = 255 : G1 = 101 : B1 = 0
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 255, 101, 0))
        R = R1 : G = G1 : B = B1
        R1 = 252 : G1 = 87 : B1 = 0
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 252, 87, 0))
        R = R1 : G = G1 : B = B1
        R1 = 253 : G1 = 70 : B1 = 0
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 253, 70, 0))
        R = R1 : G = G1 : B = B1
        R1 = 255 : G1 = 57 : B1 = 0
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 255, 57, 0))
        R = R1 : G = G1 : B = B1
        R1 = 255 : G1 = 29 : B1 = 0
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 255, 29, 0))
        R = R1 : G = G1 : B = B1
        R1 = 253 : G1 = 17 : B1 = 0
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 253, 17, 0))
        R = R1 : G = G1 : B = B1
        ' Green has reached 0 here; the remaining anchors mostly lower red from 253 down to 198.
        R1 = 253 : G1 = 0 : B1 = 0
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 253, 0, 0))
        R = R1 : G = G1 : B = B1
        R1 = 254 : G1 = 0 : B1 = 2
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 254, 0, 2))
        R = R1 : G = G1 : B = B1
        R1 = 249 : G1 = 0 : B1 = 0
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 249, 0, 0))
        R = R1 : G = G1 : B = B1
        R1 = 234 : G1 = 0 : B1 = 0
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 234, 0, 0))
        R = R1 : G = G1 : B = B1
        R1 = 222 : G1 = 0 : B1 = 0
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 222, 0, 0))
        R = R1 : G = G1 : B = B1
        R1 = 210 : G1 = 0 : B1 = 0
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 210, 0, 0))
        R = R1 : G = G1 : B = B1
        R1 = 198 : G1 = 0 : B1 = 0
        AddColors(SpectrumColors, R, G, B, R1, G1, B1, 0.2, False, False)
        SpectrumColors.Add(Color.FromArgb(A, 198, 0, 0))
        ' Reversing makes the list dark-red-first: index 0 is (198,0,0) and the last entry is the
        ' starting violet (216,103,255).
        SpectrumColors.Reverse()
    End Sub

    ''' <summary>
    ''' Command methods whose names and arguments match the text they echo through PrintCmd, such as
    ''' draw.AllMesh(); each one rebuilds one module-level list of drawn models and then redraws.
    ''' </summary>
    Public Class Draw
        ''' <summary>
        ''' Sets KeyModelsDrawn to the models whose FileName matches, ignoring case, one of the
        ''' first num names in namestr, which is a bracketed list separated by '|'. Example: num "2"
        ''' with namestr "[A|B]" gives names A and B, and every model named a or b in any case is
        ''' added, in name order. A name given twice adds its models twice, and num "0" leaves the
        ''' list empty. num must not exceed the number of names.
        ''' </summary>
        Sub KeyPlanes(ByVal num As String, ByVal namestr As String)
            Dim tempstr, temparray() As String
            Dim idx1, idx2 As Integer
            ' TrimStart and TrimEnd strip every leading '[' and every trailing ']', not just one
            ' of each.
            tempstr = namestr.TrimStart("[")
            tempstr = tempstr.TrimEnd("]")
            temparray = tempstr.Split("|")
            GlbDraw.KeyModelsDrawn.Clear()
            ' CDbl converts num, so "2" runs idx1 over 0 and 1; a non-numeric num throws here,
            ' after KeyModelsDrawn has already been cleared.
            For idx1 = 0 To CDbl(num) - 1
                For idx2 = 0 To GlbModel.GlbModels.Count - 1
                    ' Both sides are lowercased, and the inner loop does not stop at the first
                    ' match, so models sharing a file name are all added.
                    If GlbModel.GlbModels(idx2).FileName.ToLower = temparray(idx1).ToLower Then GlbDraw.KeyModelsDrawn.Add(GlbModel.GlbModels(idx2))
                Next
            Next
            ' The redraw runs only after the list is complete, so the view reflects the whole
            ' selection.
            Draw_Model(DrawEnum.Non_Geom_Obj_Change, True)
            ' Echoes the call with num and namestr exactly as received, brackets included.
            GlbDefinition.User.PrintCmd("draw.KeyPlanes(" & num & ", " & namestr & ")", True)
            GlbDefinition.User.PrintComment("Selected SubModels KeyPlanes drawn.", False)
        End Sub


        ''' <summary>
        ''' Works like AllKeyPlanes, except the loop starts at 1, so the model at index 0 is left
        ''' out; with one model or none, the list ends up empty.
        ''' </summary>
        Sub SubMKeyPlanes()
            GlbDraw.KeyModelsDrawn.Clear()
            For i = 1 To GlbModel.GlbModels.Count - 1
                GlbDraw.KeyModelsDrawn.Add(GlbModel.GlbModels(i))
            Next
            Draw_Model(DrawEnum.Non_Geom_Obj_Change, True)
            GlbDefinition.User.PrintCmd("draw.SubMKeyPlanes()", True)
            GlbDefinition.User.PrintComment("All Submodels Key Planes drawn.", False)
        End Sub

        '--Draws All Key Planes
        Sub AllKeyPlanes()
            ' Starting at index 0 includes the model that SubMKeyPlanes skips.
            Dim idx As Integer
            GlbDraw.KeyModelsDrawn.Clear()
            For idx = 0 To GlbModel.GlbModels.Count - 1
                GlbDraw.KeyModelsDrawn.Add(GlbModel.GlbModels(idx))
            Next
            Draw_Model(DrawEnum.Non_Geom_Obj_Change, True)
            GlbDefinition.User.PrintCmd("draw.AllKeyPlanes()", True)
            GlbDefinition.User.PrintComment("All Key Planes drawn.", False)
        End Sub

        ''' <summary>
        ''' Uses the same name parsing and matching as KeyPlanes but fills MeshModelsDrawn and
        ''' leaves KeyModelsDrawn untouched, so the mesh and key-plane selections stay independent.
        ''' </summary>
        Sub Mesh(ByVal num As String, ByVal namestr As String)
            Dim tempstr, temparray() As String
            Dim idx1, idx2 As Integer
            tempstr = namestr.TrimStart("[")
            tempstr = tempstr.TrimEnd("]")
            temparray = tempstr.Split("|")
            GlbDraw.MeshModelsDrawn.Clear()
            ' Same bounds as in KeyPlanes: num "3" with "[A|B|C]" reads all three names, and later
            ' names beyond num are ignored.
            For idx1 = 0 To CDbl(num) - 1
                For idx2 = 0 To GlbModel.GlbModels.Count - 1
                    If GlbModel.GlbModels(idx2).FileName.ToLower = temparray(idx1).ToLower Then GlbDraw.MeshModelsDrawn.Add(GlbModel.GlbModels(idx2))
                Next
            Next
            Draw_Model(DrawEnum.Non_Geom_Obj_Change, True)
            GlbDefinition.User.PrintCmd("draw.Mesh(" & num & ", " & namestr & ")", True)
            GlbDefinition.User.PrintComment("Selected SubModels Mesh drawn.", False)
        End Sub

        '--Draws All SUBModels Mesh
        Sub SubMMesh()
            ' Index 0 is skipped here in the same way as in SubMKeyPlanes.
            GlbDraw.MeshModelsDrawn.Clear()
            For i = 1 To GlbModel.GlbModels.Count - 1
                GlbDraw.MeshModelsDrawn.Add(GlbModel.GlbModels(i))
            Next
            Draw_Model(DrawEnum.Non_Geom_Obj_Change, True)
            GlbDefinition.User.PrintCmd("draw.SubMMesh()", True)
            GlbDefinition.User.PrintComment("All Submodels Mesh drawn.", False)
        End Sub

        '--Draws All Mesh
        Sub AllMesh()
            Dim idx As Integer
            ' Clearing first keeps models from being listed twice when the command is repeated.
            GlbDraw.MeshModelsDrawn.Clear()
            For idx = 0 To GlbModel.GlbModels.Count - 1
                GlbDraw.MeshModelsDrawn.Add(GlbModel.GlbModels(idx))
            Next
            ' The redraw happens after MeshModelsDrawn holds every model, so all meshes appear
            ' together.
            Draw_Model(DrawEnum.Non_Geom_Obj_Change, True)
            GlbDefinition.User.PrintCmd("draw.AllMesh()", True)
            GlbDefinition.User.PrintComment("All Mesh drawn.", False)
        End Sub

    End Class


End Module
