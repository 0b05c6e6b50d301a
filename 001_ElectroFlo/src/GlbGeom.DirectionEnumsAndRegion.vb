' Holds the integer-backed enumerations for geometry kind and direction used across GlbGeom, and a
' Region class that stores a box as six coordinate bounds.
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System

Partial Module GlbGeom
    Public Enum GeomTypeEnum As Integer
        Cuboid = 0
        Enclosure = 1
        Complex = 2
        Imported = 3
    End Enum

    Public Enum Direction2DEnum As Integer
        'different from blocks, here, the values are what are read in from the input file
        ThreeD = 0
        TwoDX = 1
        TwoDY = 2
        TwoDZ = 3
    End Enum

    ''' <summary>
    ''' First-side faces come first (1 to 3), then second-side faces (4 to 6), so X2 minus 3 gives
    ''' X1.
    ''' </summary>
    Public Enum SurfDirEnum As Integer
        X1 = 1
        Y1 = 2
        Z1 = 3
        X2 = 4
        Y2 = 5
        Z2 = 6
    End Enum

    Public Enum PlnDirEnum As Integer
        Xneg = 0
        Yneg = 1
        Zneg = 2
        Xpos = 3
        Ypos = 4
        Zpos = 5
    End Enum

#Region "DetailedGeometry"
    Public Class Region
        Public X1 As Double
        Public X2 As Double
        Public Y1 As Double
        Public Y2 As Double
        Public Z1 As Double
        Public Z2 As Double

        ''' <summary>
        ''' Takes one corner and then the other, not the field order; values are stored as given,
        ''' with no sorting.
        ''' </summary>
        Public Sub New(ByVal x1_ As Double, ByVal y1_ As Double, ByVal z1_ As Double, _
                       ByVal x2_ As Double, ByVal y2_ As Double, ByVal z2_ As Double)
            X1 = x1_
            Y1 = y1_
            Z1 = z1_
            X2 = x2_
            Y2 = y2_
            Z2 = z2_
        End Sub

    End Class

#End Region

End Module
