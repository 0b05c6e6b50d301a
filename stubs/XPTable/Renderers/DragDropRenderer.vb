' Stand-in for the XPTable library (a WinForms table control that no package registry serves), written for the
' ElectroFlo project from the calls its list views make; not the original library.
' DragDropRenderer: set on the table by the designer; rows are not dragged in this stand-in, so it only keeps its colour.

Namespace Renderers

    Public Class DragDropRenderer
        Public Property ForeColor As Color
    End Class

End Namespace
