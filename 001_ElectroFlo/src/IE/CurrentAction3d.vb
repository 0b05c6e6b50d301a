' Lists the interaction modes a 3D view can be in, such as zooming, panning and rotation.
Imports System

Namespace IE
    
    Public Enum CurrentAction3d
        CurAction3d_Nothing
        CurAction3d_DynamicZooming
        CurAction3d_WindowZooming
        CurAction3d_DynamicPanning
        CurAction3d_GlobalPanning
        CurAction3d_DynamicRotation
    End Enum
End Namespace
