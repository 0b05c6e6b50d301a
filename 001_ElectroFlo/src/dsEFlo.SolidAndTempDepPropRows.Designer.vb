Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class SolidRow
        Inherits Global.System.Data.DataRow
        
        Private tableSolid As SolidDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSolid.X1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X1' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.X1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSolid.Y1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y1' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.Y1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSolid.Z1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z1' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.Z1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSolid.X2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X2' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.X2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSolid.Y2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y2' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.Y2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSolid.Z2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z2' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.Z2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EncThick() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSolid.EncThickColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EncThick' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.EncThickColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ExtDir() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableSolid.ExtDirColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExtDir' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.ExtDirColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ExtDist() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSolid.ExtDistColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExtDist' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.ExtDistColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CrossType() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableSolid.CrossTypeColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CrossType' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.CrossTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BestApprox() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableSolid.BestApproxColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BestApprox' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.BestApproxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Tolerance() As Single
            Get
                Try 
                    Return CType(Me(Me.tableSolid.ToleranceColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tolerance' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.ToleranceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property L1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSolid.L1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'L1' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.L1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property L1Scale() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSolid.L1ScaleColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'L1Scale' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.L1ScaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property L2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSolid.L2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'L2' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.L2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property L2Scale() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSolid.L2ScaleColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'L2Scale' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.L2ScaleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Overwrite() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableSolid.OverwriteColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Overwrite' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.OverwriteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ImportedFilePath() As String
            Get
                Try 
                    Return CType(Me(Me.tableSolid.ImportedFilePathColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ImportedFilePath' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.ImportedFilePathColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MaterialRow() As MaterialRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("MaterialSolid")),MaterialRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("MaterialSolid"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPriorityIndexNull() As Boolean
            Return Me.IsNull(Me.tableSolid.PriorityIndexColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPriorityIndexNull()
            Me(Me.tableSolid.PriorityIndexColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCoordNull() As Boolean
            Return Me.IsNull(Me.tableSolid.CoordColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCoordNull()
            Me(Me.tableSolid.CoordColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsmatNull() As Boolean
            Return Me.IsNull(Me.tableSolid.matColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetmatNull()
            Me(Me.tableSolid.matColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAsmNameNull() As Boolean
            Return Me.IsNull(Me.tableSolid.AsmNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAsmNameNull()
            Me(Me.tableSolid.AsmNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPartNameNull() As Boolean
            Return Me.IsNull(Me.tableSolid.PartNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPartNameNull()
            Me(Me.tableSolid.PartNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsColorNameNull() As Boolean
            Return Me.IsNull(Me.tableSolid.ColorNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetColorNameNull()
            Me(Me.tableSolid.ColorNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTypeNameNull() As Boolean
            Return Me.IsNull(Me.tableSolid.TypeNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTypeNameNull()
            Me(Me.tableSolid.TypeNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHiddenNull() As Boolean
            Return Me.IsNull(Me.tableSolid.HiddenColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHiddenNull()
            Me(Me.tableSolid.HiddenColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsIncludeNull() As Boolean
            Return Me.IsNull(Me.tableSolid.IncludeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetIncludeNull()
            Me(Me.tableSolid.IncludeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsdimTypeNull() As Boolean
            Return Me.IsNull(Me.tableSolid.dimTypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetdimTypeNull()
            Me(Me.tableSolid.dimTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsX1Null() As Boolean
            Return Me.IsNull(Me.tableSolid.X1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetX1Null()
            Me(Me.tableSolid.X1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsY1Null() As Boolean
            Return Me.IsNull(Me.tableSolid.Y1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetY1Null()
            Me(Me.tableSolid.Y1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZ1Null() As Boolean
            Return Me.IsNull(Me.tableSolid.Z1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZ1Null()
            Me(Me.tableSolid.Z1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsX2Null() As Boolean
            Return Me.IsNull(Me.tableSolid.X2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetX2Null()
            Me(Me.tableSolid.X2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsY2Null() As Boolean
            Return Me.IsNull(Me.tableSolid.Y2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetY2Null()
            Me(Me.tableSolid.Y2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZ2Null() As Boolean
            Return Me.IsNull(Me.tableSolid.Z2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZ2Null()
            Me(Me.tableSolid.Z2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEncThickNull() As Boolean
            Return Me.IsNull(Me.tableSolid.EncThickColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEncThickNull()
            Me(Me.tableSolid.EncThickColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtDirNull() As Boolean
            Return Me.IsNull(Me.tableSolid.ExtDirColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtDirNull()
            Me(Me.tableSolid.ExtDirColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExtDistNull() As Boolean
            Return Me.IsNull(Me.tableSolid.ExtDistColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExtDistNull()
            Me(Me.tableSolid.ExtDistColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCrossTypeNull() As Boolean
            Return Me.IsNull(Me.tableSolid.CrossTypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCrossTypeNull()
            Me(Me.tableSolid.CrossTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBestApproxNull() As Boolean
            Return Me.IsNull(Me.tableSolid.BestApproxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBestApproxNull()
            Me(Me.tableSolid.BestApproxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsToleranceNull() As Boolean
            Return Me.IsNull(Me.tableSolid.ToleranceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetToleranceNull()
            Me(Me.tableSolid.ToleranceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsL1Null() As Boolean
            Return Me.IsNull(Me.tableSolid.L1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetL1Null()
            Me(Me.tableSolid.L1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsL1ScaleNull() As Boolean
            Return Me.IsNull(Me.tableSolid.L1ScaleColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetL1ScaleNull()
            Me(Me.tableSolid.L1ScaleColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsL2Null() As Boolean
            Return Me.IsNull(Me.tableSolid.L2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetL2Null()
            Me(Me.tableSolid.L2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsL2ScaleNull() As Boolean
            Return Me.IsNull(Me.tableSolid.L2ScaleColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetL2ScaleNull()
            Me(Me.tableSolid.L2ScaleColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsOverwriteNull() As Boolean
            Return Me.IsNull(Me.tableSolid.OverwriteColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetOverwriteNull()
            Me(Me.tableSolid.OverwriteColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsImportedFilePathNull() As Boolean
            Return Me.IsNull(Me.tableSolid.ImportedFilePathColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetImportedFilePathNull()
            Me(Me.tableSolid.ImportedFilePathColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function GetBlockRows() As BlockRow()
            If (Me.Table.ChildRelations("SolidBlock") Is Nothing) Then
                Return New BlockRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("SolidBlock")),BlockRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TempDepPropRow
        Inherits Global.System.Data.DataRow
        
        Private tableTempDepProp As TempDepPropDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTempDepProp = CType(Me.Table,TempDepPropDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MaterialName() As String
            Get
                Return CType(Me(Me.tableTempDepProp.MaterialNameColumn),String)
            End Get
            Set
                Me(Me.tableTempDepProp.MaterialNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Temp() As Single
            Get
                Return CType(Me(Me.tableTempDepProp.TempColumn),Single)
            End Get
            Set
                Me(Me.tableTempDepProp.TempColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cp() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTempDepProp.CpColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cp' in table 'TempDepProp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempDepProp.CpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Kx() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTempDepProp.KxColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Kx' in table 'TempDepProp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempDepProp.KxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Ky() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTempDepProp.KyColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ky' in table 'TempDepProp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempDepProp.KyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Kz() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTempDepProp.KzColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Kz' in table 'TempDepProp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempDepProp.KzColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MaterialRow() As MaterialRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("MaterialTempDepProp")),MaterialRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("MaterialTempDepProp"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpNull() As Boolean
            Return Me.IsNull(Me.tableTempDepProp.CpColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpNull()
            Me(Me.tableTempDepProp.CpColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsKxNull() As Boolean
            Return Me.IsNull(Me.tableTempDepProp.KxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetKxNull()
            Me(Me.tableTempDepProp.KxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsKyNull() As Boolean
            Return Me.IsNull(Me.tableTempDepProp.KyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetKyNull()
            Me(Me.tableTempDepProp.KyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsKzNull() As Boolean
            Return Me.IsNull(Me.tableTempDepProp.KzColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetKzNull()
            Me(Me.tableTempDepProp.KzColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class ModelRow
        Inherits Global.System.Data.DataRow
        
        Private tableModel As ModelDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableModel = CType(Me.Table,ModelDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property _3D() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableModel._3DColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column '3D' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel._3DColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Initial_Temperature() As Single
            Get
                Try 
                    Return CType(Me(Me.tableModel.Initial_TemperatureColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Initial Temperature' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.Initial_TemperatureColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
