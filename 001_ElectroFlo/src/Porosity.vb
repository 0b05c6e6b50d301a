''' <summary>
''' A boundary condition holding one value, t, which can be changed by command. Its display color is
''' shared by every porosity through EMod.PorosityColor. Each command looks the porosity up by name
''' and prints itself, and none records an undo command.
''' </summary>
Module BCPorosity
    <Serializable()> _
    Public Class Porosity
        Inherits GlbBC.BCwBlocks

        Public t As Single

        Public Overrides Sub modify_BC_color(ByVal name_ As String, ByVal colorStr As String)

            Dim m As Porosity
            m = User.getObjectFromList(name_, EMod.BCPorosities)
            Dim c As Color = User.getColorFromNameOrARGB(colorStr)

            EMod.PorosityColor = c
            User.PrintCmd("porosity.modify_BC_color(" & name_ & ", " & colorStr & ")", True)
            User.PrintComment("Porosity < " & name_ & " > modified successfully", False)

        End Sub

        Public Overrides Sub modify_BC_value(ByVal name_ As String, ByVal value As String)

            Dim m As Porosity
            m = User.getObjectFromList(name_, EMod.BCPorosities)
            ' The text is converted implicitly to Single, so non-numeric input throws before
            ' anything is printed.
            m.t = value

            User.PrintCmd("porosity.modify_BC_value(" & name_ & ", " & value & ")", True)
            User.PrintComment("Porosity < " & name_ & " > modified successfully", False)

        End Sub

    End Class
End Module
