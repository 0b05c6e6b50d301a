' Builds the SpectrumEColors color table and defines a Draw class whose methods choose which
' models get key planes or mesh drawn. CreateDelphiSpectrumE chains 52 fixed RGB stops, calling
' AddColors between each consecutive pair, then reverses the list. Each Draw method follows the
' same order: clear KeyModelsDrawn or MeshModelsDrawn, refill it from GlbModels, call Draw_Model
' so the redraw sees the new list, and only then log the command through User.PrintCmd and
' User.PrintComment. Those two lists and GlbModels are state shared across the module, and each
' call replaces the chosen list rather than adding to it.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module GlbDrawE
    Public Sub CreateDelphiSpectrumE()

        ' Clearing first means a second call rebuilds the table instead of appending a second copy
        ' of the spectrum after the first.
        SpectrumEColors.Clear()

        ' A is held as Short and widened with CInt at each FromArgb call, so every color here is
        ' fully opaque at 255.
        Dim A As Short = 255
        Dim PreR As Integer = 216
        Dim PreG As Integer = 103
        Dim PreB As Integer = 255

        Dim R As Integer = 187
        Dim G As Integer = 89
        Dim B As Integer = 252

        ' The first stop is added before any AddColors call. Each later stop is added only once,
        ' as the end of its segment, and becomes the start of the next segment, so no stop is
        ' written twice.
        SpectrumEColors.Add(Color.FromArgb(CInt(A), PreR, PreG, PreB))
        ' Every one of the 51 AddColors calls gets the same 0.2F and two False flags, so all
        ' segments are filled in the same way whatever their color distance.
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), R, G, B))

        ' Shifting the last target into PreR, PreG and PreB chains the segments, so each one
        ' starts exactly where the previous one ended.
        PreR = R
        PreG = G
        PreB = B
        R = 168
        G = 82
        B = 253
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        ' From here on, the stop is written as literal numbers rather than R, G and B. The
        ' literals must stay equal to the values just assigned, or the color added will not match
        ' the end point given to AddColors or the start of the next segment.
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 168, 82, 253))

        PreR = R
        PreG = G
        PreB = B
        R = 143
        G = 71
        B = 255
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 143, 71, 255))

        PreR = R
        PreG = G
        PreB = B
        R = 125
        G = 57
        B = 254
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 125, 57, 254))

        PreR = R
        PreG = G
        PreB = B
        R = 102
        G = 49
        B = 253
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 102, 49, 253))

        PreR = R
        PreG = G
        PreB = B
        R = 86
        G = 40
        B = 253
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 86, 40, 253))

        PreR = R
        PreG = G
        PreB = B
        R = 54
        G = 26
        B = 251
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 54, 26, 251))

        PreR = R
        PreG = G
        PreB = B
        R = 41
        G = 19
        B = 252
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 41, 19, 252))

        PreR = R
        PreG = G
        PreB = B
        R = 17
        G = 9
        B = 255
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 17, 9, 255))

        PreR = R
        PreG = G
        PreB = B
        R = 0
        G = 1
        ' This stop sets red to 0 and green to 1, and it is the deepest blue in the table. From
        ' here, green rises stop by stop while blue stays near 255.
        B = 252
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 0, 1, 252))

        PreR = R
        PreG = G
        PreB = B
        R = 0
        G = 19
        B = 254
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 0, 19, 254))

        PreR = R
        PreG = G
        PreB = B
        R = 3
        G = 39
        B = 255
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 3, 39, 255))

        PreR = R
        PreG = G
        PreB = B
        R = 3
        G = 59
        B = 255
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 3, 59, 255))

        PreR = R
        PreG = G
        PreB = B
        R = 0
        G = 82
        B = 254
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 0, 82, 254))

        PreR = R
        PreG = G
        PreB = B
        R = 1
        G = 102
        B = 255
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 1, 102, 255))

        PreR = R
        PreG = G
        PreB = B
        R = 0
        G = 105
        B = 255
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 0, 105, 255))

        PreR = R
        PreG = G
        PreB = B
        R = 1
        G = 114
        B = 255
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 1, 114, 255))

        PreR = R
        PreG = G
        PreB = B
        R = 0
        G = 123
        B = 255
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 0, 123, 255))

        PreR = R
        PreG = G
        PreB = B
        R = 1
        G = 130
        B = 255
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 1, 130, 255))

        PreR = R
        PreG = G
        PreB = B
        R = 0
        G = 140
        B = 255
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 0, 140, 255))

        PreR = R
        PreG = G
        PreB = B
        R = 1
        G = 148
        B = 254
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 1, 148, 254))

        PreR = R
        PreG = G
        PreB = B
        R = 1
        G = 152
        B = 255
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 1, 152, 255))

        PreR = R
        PreG = G
        PreB = B
        R = 0
        G = 167
        ' Blue starts falling at this stop. Over the next stops, 1,152,255 moves through 0,167,237
        ' and 2,189,180 to 0,251,18, the pure green end.
        B = 237
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 0, 167, 237))

        PreR = R
        PreG = G
        PreB = B
        R = 2
        G = 189
        B = 180
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 2, 189, 180))

        PreR = R
        PreG = G
        PreB = B
        R = 2
        G = 211
        B = 130
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 2, 211, 130))

        PreR = R
        PreG = G
        PreB = B
        R = 1
        G = 231
        B = 73
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 1, 231, 73))

        PreR = R
        PreG = G
        PreB = B
        R = 0
        G = 251
        B = 18
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 0, 251, 18))

        PreR = R
        PreG = G
        PreB = B
        R = 40
        G = 255
        ' The segment from 0,251,18 to 40,255,0 removes the last of the blue. From there, red
        ' climbs through 157 to 255 to reach yellow at 255,249,0.
        B = 0
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 40, 255, 0))

        PreR = R
        PreG = G
        PreB = B
        R = 157
        G = 255
        B = 0
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 157, 255, 0))

        PreR = R
        PreG = G
        PreB = B
        R = 255
        G = 249
        B = 0
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 255, 249, 0))

        PreR = R
        PreG = G
        PreB = B
        R = 252
        G = 242
        B = 0
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 252, 242, 0))

        PreR = R
        PreG = G
        PreB = B
        R = 255
        G = 227
        B = 1
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 255, 227, 1))

        PreR = R
        PreG = G
        PreB = B
        R = 255
        G = 211
        B = 1
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 255, 211, 1))

        PreR = R
        PreG = G
        PreB = B
        R = 252
        G = 192
        B = 0
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 252, 192, 0))

        PreR = R
        PreG = G
        PreB = B
        R = 255
        G = 172
        B = 3
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 255, 172, 3))

        PreR = R
        PreG = G
        PreB = B
        R = 255
        G = 158
        B = 2
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 255, 158, 2))

        PreR = R
        PreG = G
        PreB = B
        R = 255
        G = 142
        B = 1
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 255, 142, 1))

        PreR = R
        PreG = G
        PreB = B
        ' In the orange part, red stays between 252 and 255 while green steps down by about 14 to
        ' 21 per stop, from 142 through 122, 101, 87 and 70 toward 0.
        R = 254
        G = 122
        B = 0
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 254, 122, 0))

        PreR = R
        PreG = G
        PreB = B
        R = 255
        G = 101
        B = 0
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 255, 101, 0))

        PreR = R
        PreG = G
        PreB = B
        R = 252
        G = 87
        B = 0
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 252, 87, 0))

        PreR = R
        PreG = G
        PreB = B
        R = 253
        G = 70
        B = 0
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 253, 70, 0))

        PreR = R
        PreG = G
        PreB = B
        R = 255
        G = 57
        B = 0
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 255, 57, 0))

        PreR = R
        PreG = G
        PreB = B
        R = 255
        G = 29
        B = 0
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 255, 29, 0))

        PreR = R
        PreG = G
        PreB = B
        R = 253
        G = 17
        B = 0
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 253, 17, 0))

        PreR = R
        PreG = G
        PreB = B
        R = 253
        ' Green reaches 0 at 253,0,0. The later stops only lower red, to 249, 234, 222, 210 and
        ' 198, which darkens the end of the table.
        G = 0
        B = 0
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 253, 0, 0))

        PreR = R
        PreG = G
        PreB = B
        R = 254
        G = 0
        B = 2
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 254, 0, 2))

        PreR = R
        PreG = G
        PreB = B
        R = 249
        G = 0
        B = 0
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 249, 0, 0))

        PreR = R
        PreG = G
        PreB = B
        R = 234
        G = 0
        B = 0
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 234, 0, 0))

        PreR = R
        PreG = G
        PreB = B
        R = 222
        G = 0
        B = 0
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 222, 0, 0))

        PreR = R
        PreG = G
        PreB = B
        R = 210
        G = 0
        B = 0
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 210, 0, 0))

        PreR = R
        PreG = G
        PreB = B
        R = 198
        G = 0
        B = 0
        AddColors(SpectrumEColors, PreR, PreG, PreB, R, G, B, 0.2F, False, False)
        SpectrumEColors.Add(Color.FromArgb(CInt(A), 198, 0, 0))
        ' The table is built from violet toward red, so reversing it puts 198,0,0 at index 0 and
        ' 216,103,255 as the last entry. Code that indexes SpectrumEColors sees this reversed
        ' order.
        SpectrumEColors.Reverse()

    End Sub
    ''' <summary>
    ''' Each Draw_Model call in this file passes All.
    ''' </summary>
    Public Enum Draw2DWindow
        XY
        XZ
        YZ
        All
    End Enum
    ''' <summary>
    ''' Each Draw_Model call in this file passes Non_Geom_Obj_Change.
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
        Change_Result
    End Enum
    ''' <summary>
    ''' The key-plane and mesh methods write to separate lists, so choosing meshes leaves the
    ''' current key-plane choice as it is, and the reverse also holds.
    ''' </summary>
    Public Class Draw


        Public Sub KeyPlanes(ByVal num As String, ByVal namestr As String)
            Dim fileNames() As String
            Dim tempA As String

            ' TrimStart and TrimEnd remove every leading "[" and every trailing "]", so
            ' "[a.x|b.y]" becomes "a.x|b.y" and splits into two names. Spaces around "|" are kept,
            ' so "a.x| b.y" yields " b.y", which will not match a FileName of "b.y".
            tempA = namestr.TrimStart(CChar("[")).TrimEnd(CChar("]"))
            fileNames = tempA.Split(CChar("|"))

            KeyModelsDrawn.Clear()
            ' num goes through CDbl then CInt, so "2" gives I = 0 to 1; num must not be larger
            ' than the number of names after the split, or fileNames(I) is out of range.
            For I = 0 To CInt(CDbl(num) - 1)
                For J = 0 To GlbModels.Count - 1
                    ' Both sides are lowered, so the match ignores case. If one name matches
                    ' several models, each of them is added. If a name is listed twice, its model
                    ' is added twice. A name that matches nothing adds nothing and raises no
                    ' error.
                    If GlbModels(J).FileName.ToLower = fileNames(I).ToLower Then
                        KeyModelsDrawn.Add(GlbModels(J))
                    End If
                Next
            Next
            ' Draw_Model runs only after the whole list is rebuilt, so the redraw uses the full
            ' new selection.
            Draw_Model(DrawEnum.Non_Geom_Obj_Change, True, Draw2DWindow.All, False)

            ' The logged command is rebuilt from the raw num and namestr strings, so the log shows
            ' the arguments exactly as they were passed, brackets included.
            User.PrintCmd("draw.KeyPlanes" & "(" & num & ", " & namestr & ")", True)
            User.PrintComment("Selected SubModels KeyPlanes drawn.", False)
        End Sub
        ''' <summary>
        ''' Unlike AllKeyPlanes, the loop starts at 1, so GlbModels(0) is always left out. With only
        ''' one model loaded, the loop runs 1 To 0, which leaves the list empty before the redraw.
        ''' </summary>
        Public Sub SubMKeyPlanes()
            KeyModelsDrawn.Clear()
            For I = 1 To GlbModels.Count - 1
                KeyModelsDrawn.Add(GlbModels(I))
            Next
            Draw_Model(DrawEnum.Non_Geom_Obj_Change, True, Draw2DWindow.All, False)

            User.PrintCmd("draw.SubMKeyPlanes()", True)
            User.PrintComment("All Submodels Key Planes drawn.", False)
        End Sub
        ''' <summary>
        ''' Fills the same list with every model, index 0 included, redraws, then logs the command.
        ''' </summary>
        Public Sub AllKeyPlanes()
            KeyModelsDrawn.Clear()
            For I = 0 To GlbModels.Count - 1
                KeyModelsDrawn.Add(GlbModels(I))
            Next
            ' If GlbModels is empty, the loop 0 To -1 does not run, and the redraw uses an empty
            ' KeyModelsDrawn.
            Draw_Model(DrawEnum.Non_Geom_Obj_Change, True, Draw2DWindow.All, False)

            User.PrintCmd("draw.AllKeyPlanes()", True)
            User.PrintComment("All Key Planes drawn.", False)
        End Sub

        ''' <summary>
        ''' Parses namestr the same way KeyPlanes does, trimming brackets, splitting on "|" and
        ''' matching FileName without regard to case, but it fills MeshModelsDrawn instead.
        ''' </summary>
        Public Sub Mesh(ByVal num As String, ByVal namestr As String)
            Dim fileNames() As String
            Dim tempA As String

            tempA = namestr.TrimStart(CChar("[")).TrimEnd(CChar("]"))
            fileNames = tempA.Split(CChar("|"))

            MeshModelsDrawn.Clear()
            ' num goes through CDbl, then the subtraction, then CInt with banker's rounding. So
            ' "2.5" gives 1.5, which rounds to 2, and i runs from 0 to 2, needing three names. "0"
            ' gives 0 To -1, so no iterations run and the redraw uses an empty mesh list.
            For i = 0 To CInt(CDbl(num) - 1)
                For J = 0 To GlbModels.Count - 1
                    If GlbModels(J).FileName.ToLower = fileNames(i).ToLower Then
                        MeshModelsDrawn.Add(GlbModels(J))
                    End If
                Next
            Next
            Draw_Model(DrawEnum.Non_Geom_Obj_Change, True, Draw2DWindow.All, False)

            User.PrintCmd("draw.Mesh" & "(" & num & ", " & namestr & ")", True)
            User.PrintComment("Selected SubModels Mesh drawn.", False)
        End Sub
        Public Sub SubMMesh()
            MeshModelsDrawn.Clear()
            ' Index 0 is skipped here, as in SubMKeyPlanes, so only GlbModels(1) onward get mesh
            ' drawn.
            For i = 1 To GlbModels.Count - 1
                MeshModelsDrawn.Add(GlbModels(i))
            Next
            Draw_Model(DrawEnum.Non_Geom_Obj_Change, True, Draw2DWindow.All, False)

            User.PrintCmd("draw.SubMMesh()", True)
            User.PrintComment("All Submodels Mesh drawn.", False)
        End Sub
        ''' <summary>
        ''' Fills MeshModelsDrawn with every model, index 0 included, redraws, then logs the command.
        ''' </summary>
        Public Sub AllMesh()
            ' Because the list is cleared first, calling this twice still leaves each model in
            ' MeshModelsDrawn exactly once.
            MeshModelsDrawn.Clear()
            For I = 0 To GlbModels.Count - 1
                MeshModelsDrawn.Add(GlbModels(I))
            Next
            Draw_Model(DrawEnum.Non_Geom_Obj_Change, True, Draw2DWindow.All, False)

            User.PrintCmd("draw.AllMesh()", True)
            User.PrintComment("All Mesh drawn.", False)
        End Sub

    End Class

End Module
