''' <summary>
''' Legacy front view window. It is still created with the other views, and size_forms only moves
''' and sizes it; all drawing goes to formDraw3d_xy, formDraw3d_xz and formDraw3d_yz.
''' </summary>
Public Class formDraw2d

End Class
