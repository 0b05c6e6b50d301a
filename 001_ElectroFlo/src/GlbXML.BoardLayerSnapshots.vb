' Captures a board's layer stack for XML storage: the board settings plus one DBLayer per layer,
' numbered by position. The board constructor passes its IncludeAllLayers flag down to each
' DBLayer, which uses it to decide whether the layer's solid name is recorded.
Imports System.Collections.Generic

Partial Public Module GlbXML
     Partial Public Class DBModel

        <Serializable()> _
        Public Class DBBoardLayers
            Public boardName As String
            Public includeAllLayers As Boolean
            Public originalBoardMatName As String
            Public specifyDimension As Boolean
            Public topOfBoardIsLayer As Boolean
            Public recreateMatAtRun As Boolean
            Public layers As List(Of DBLayer)
            Public Sub New()

            End Sub
            Friend Sub New(ByVal brd As GlbLayer.BoardLayers)
                boardName = brd.Board.Name
                includeAllLayers = brd.IncludeAllLayers
                ' A board without a generated material stores an empty name rather than Nothing.
                If brd.GeneratedBoardMat IsNot Nothing Then
                    originalBoardMatName = brd.GeneratedBoardMat.Name
                Else
                    originalBoardMatName = ""
                End If

                specifyDimension = brd.SpecifyDimension
                topOfBoardIsLayer = brd.TopOfBoardIsLayer
                recreateMatAtRun = brd.RecreateMatAtRun
                layers = New List(Of DBLayer)
                For Each lyr In brd.lstLayers
                    ' The id is the first index of the layer in lstLayers, so three distinct
                    ' layers get ids 0, 1 and 2.
                    layers.Add(New DBLayer(lyr, brd.lstLayers.IndexOf(lyr), brd.IncludeAllLayers))
                Next

            End Sub
            <Serializable()> _
            Public Class DBLayer
                Public aMin As Double
                Public id As Integer
                Public inOzCu As Boolean
                Public matName As String
                Public ozCopper As Double
                Public realSolidName As String
                Public thickness As Double

                Public Sub New()

                End Sub

                Friend Sub New(ByVal lyr As GlbLayer.Layer, ByVal id_ As Integer, ByVal includeAllLayers_ As Boolean)
                    aMin = lyr.Amin
                    id = id_
                    inOzCu = lyr.InOzCu
                    ' The layer must have a material, since its name is read without a check.
                    matName = lyr.mat.Name
                    ozCopper = lyr.OzCopper
                    ' realSolidName is filled only when all layers are included and the layer has
                    ' a solid. In every other case it is an empty string, so it is never Nothing
                    ' after this constructor.
                    If includeAllLayers_ Then
                        If lyr.realSolid IsNot Nothing Then
                            realSolidName = lyr.realSolid.Name
                        Else
                            realSolidName = ""
                        End If
                    Else
                        realSolidName = ""
                    End If
                    thickness = lyr.Thickness
                End Sub
            End Class
        End Class
    End Class
End Module
