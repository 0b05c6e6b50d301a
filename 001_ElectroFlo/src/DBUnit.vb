Partial Public Module GlbXML
    Partial Public Class DBModel
        ''' <summary>
        ''' usedInModel comes from the caller, not from unt. The remaining fields copy the unit
        ''' definition.
        ''' </summary>
        <Serializable()> _
         Public Class DBUnit
            Public name As String
            Public comment As String
            Public conversionConst As Double
            Public conversionMult As Double
            Public typeName As String
            Public usedInModel As Boolean
            ''' <summary>
            ''' Leaves every field at its default value (Nothing, 0 or False), so a record built
            ''' this way holds no unit data until its fields are set.
            ''' </summary>
            Public Sub New()
            End Sub
            ''' <summary>
            ''' Friend, so only code in the same assembly can build a record straight from a unit;
            ''' values are read once, and later changes to unt do not reach this record.
            ''' </summary>
            Friend Sub New(ByVal unt As GlbUnitE.UnitE, ByVal used_ As Boolean)
                Me.comment = unt.Comment
                Me.conversionConst = unt.ConversionConst
                Me.conversionMult = unt.ConversionMult
                Me.name = unt.Name
                Me.typeName = unt.Type
                Me.usedInModel = used_
            End Sub
        End Class

    End Class
End Module
