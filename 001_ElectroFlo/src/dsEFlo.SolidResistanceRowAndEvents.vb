' Gives typed access to the cells of one SolidResistance row, and defines event-argument classes
' that pair a typed row with the DataRowAction that happened to it. Each property reads its cell
' through the column references held in tableSolidResistance and casts it to Boolean, String or
' Single. A failed cast, such as on a DBNull cell, becomes a StrongTypingException that names the
' column. The IsXxxNull and SetXxxNull pairs test for DBNull or store it, so callers should test a
' nullable column before reading its property. Each event class takes a row and an action once, in
' its constructor, and exposes both read-only to handlers.
Option Strict Off
Option Explicit On

Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class SolidResistanceRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Reads or writes the Hidden cell as Boolean. If the cell holds DBNull the getter throws
        ''' StrongTypingException instead of returning False, so rows that may lack the value need
        ''' an IsHiddenNull check first.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Hidden() As Boolean
            Get
                ' The row indexer returns Object, so the cast below is where an empty cell fails.
                ' The Try turns that failure into an error that names the column and table.
                Try 
                    ' With a boxed True in the cell this returns True. With DBNull.Value in the
                    ' cell, CType raises InvalidCastException, which the Catch below rethrows.
                    Return CType(Me(Me.tableSolidResistance.HiddenColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    ' The original InvalidCastException is passed as the inner exception, so the
                    ' low-level conversion message is still there while debugging.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hidden' in table 'SolidResistance' is DBNull.", e)
                End Try
            End Get
            Set
                ' Writing through the DataRow indexer, and not into a field, sends the change
                ' through DataRow handling. It raises the table's column-change events and follows
                ' the row's edit state.
                Me(Me.tableSolidResistance.HiddenColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Boolean view of the Include cell. It follows the same DBNull rule as Hidden, so use
        ''' IsIncludeNull to tell an empty cell from False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Include() As Boolean
            Get
                Try 
                    ' A boxed Boolean converts directly. DBNull is the case that lands in the
                    ' Catch.
                    Return CType(Me(Me.tableSolidResistance.IncludeColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Include' in table 'SolidResistance' is DBNull.", e)
                End Try
            End Get
            Set
                ' The assigned Boolean is boxed into the cell, and a later read of Include returns
                ' it unchanged.
                Me(Me.tableSolidResistance.IncludeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' String view of the MatName cell. An empty cell does not come back as Nothing or as an
        ''' empty string; it throws StrongTypingException, so IsMatNameNull is the way to detect a
        ''' missing name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatName() As String
            Get
                Try 
                    ' VB cannot convert DBNull to String, so a row with no material name raises
                    ' InvalidCastException here, and the Catch rethrows it as the typed exception.
                    Return CType(Me(Me.tableSolidResistance.MatNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatName' in table 'SolidResistance' is DBNull.", e)
                End Try
            End Get
            Set
                ' The string is stored as given. Column rules such as a read-only column or a
                ' constraint are enforced by the DataRow indexer, not by this setter.
                Me(Me.tableSolidResistance.MatNameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Single view of the Thickness cell. For example, a cell holding 0.5 reads back as 0.5,
        ''' while a DBNull cell throws StrongTypingException naming 'Thickness'.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Thickness() As Single
            Get
                Try 
                    ' CType converts the boxed cell value to Single. Only a value that cannot
                    ' convert, DBNull above all, reaches the Catch.
                    Return CType(Me(Me.tableSolidResistance.ThicknessColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Thickness' in table 'SolidResistance' is DBNull.", e)
                End Try
            End Get
            Set
                ' A Single assigned here is boxed and stored, and the column's own data type
                ' governs how the indexer accepts it.
                Me(Me.tableSolidResistance.ThicknessColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Boolean view of the ResistToFluid cell. It throws StrongTypingException on DBNull, so
        ''' check IsResistToFluidNull before reading rows that may leave it unset.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ResistToFluid() As Boolean
            Get
                Try 
                    ' The cast succeeds for a stored Boolean and fails for DBNull, which the Catch
                    ' reports with the column name.
                    Return CType(Me(Me.tableSolidResistance.ResistToFluidColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResistToFluid' in table 'SolidResistance' is DBNull.", e)
                End Try
            End Get
            Set
                ' Goes through the row indexer, so the column-change events fire just as for the
                ' other properties.
                Me(Me.tableSolidResistance.ResistToFluidColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' String view of the Type cell. A missing value throws StrongTypingException instead of
        ''' returning Nothing; IsTypeNull tests for it without throwing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Type() As String
            Get
                Try 
                    ' The same DBNull-to-String conversion failure as MatName is what leads to the
                    ' Catch here.
                    Return CType(Me(Me.tableSolidResistance.TypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Type' in table 'SolidResistance' is DBNull.", e)
                End Try
            End Get
            Set
                ' Stores the string in the Type cell through the row indexer.
                Me(Me.tableSolidResistance.TypeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Boolean view of the ResistToAllSolids cell, with the same throw-on-DBNull rule.
        ''' IsResistToAllSolidsNull distinguishes an unset cell from False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ResistToAllSolids() As Boolean
            Get
                Try 
                    ' A DBNull cell fails this cast and is rethrown below as StrongTypingException
                    ' for 'ResistToAllSolids'.
                    Return CType(Me(Me.tableSolidResistance.ResistToAllSolidsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResistToAllSolids' in table 'SolidResistance' is DBNull.", e)
                End Try
            End Get
            Set
                ' Writes the flag through the indexer, so later reads return this Boolean until
                ' SetResistToAllSolidsNull clears it.
                Me(Me.tableSolidResistance.ResistToAllSolidsColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Boolean view of the XPos cell, the first of six flags (XPos, XNeg, YPos, YNeg, ZPos,
        ''' ZNeg) that share the same read and write pattern. Each flag has its own IsXxxNull and
        ''' SetXxxNull pair further down.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property XPos() As Boolean
            Get
                Try 
                    ' Trace: if SetXPosNull was called earlier, the cell holds DBNull, this cast
                    ' raises InvalidCastException, and the caller receives StrongTypingException
                    ' with the 'XPos' message.
                    Return CType(Me(Me.tableSolidResistance.XPosColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'XPos' in table 'SolidResistance' is DBNull.", e)
                End Try
            End Get
            Set
                ' Assigning False stores a real False, which is distinct from the DBNull left by
                ' SetXPosNull; IsXPosNull returns False afterwards.
                Me(Me.tableSolidResistance.XPosColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Boolean view of the XNeg cell. It throws StrongTypingException when the cell is DBNull,
        ''' so test IsXNegNull first where the flag may be unset.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property XNeg() As Boolean
            Get
                Try 
                    ' The cast fails only for a value that cannot become Boolean, DBNull being the
                    ' expected case.
                    Return CType(Me(Me.tableSolidResistance.XNegColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'XNeg' in table 'SolidResistance' is DBNull.", e)
                End Try
            End Get
            Set
                ' Stores the XNeg flag through the row indexer, raising the column-change events.
                Me(Me.tableSolidResistance.XNegColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Boolean view of the YPos cell, with the same DBNull behaviour as the other direction
        ''' flags.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property YPos() As Boolean
            Get
                Try 
                    ' A stored Boolean converts directly; DBNull raises the error handled below.
                    Return CType(Me(Me.tableSolidResistance.YPosColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'YPos' in table 'SolidResistance' is DBNull.", e)
                End Try
            End Get
            Set
                ' Writes YPos through the indexer, so later reads return it until SetYPosNull
                ' clears it.
                Me(Me.tableSolidResistance.YPosColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Boolean view of the YNeg cell; reading it while the cell is DBNull throws
        ''' StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property YNeg() As Boolean
            Get
                Try 
                    ' CType unboxes the cell value, and DBNull leads to the Catch.
                    Return CType(Me(Me.tableSolidResistance.YNegColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'YNeg' in table 'SolidResistance' is DBNull.", e)
                End Try
            End Get
            Set
                ' Stores the YNeg flag in the row.
                Me(Me.tableSolidResistance.YNegColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Boolean view of the ZPos cell; an unset cell throws instead of reading as False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ZPos() As Boolean
            Get
                Try 
                    ' The cast fails for DBNull and succeeds for any stored Boolean.
                    Return CType(Me(Me.tableSolidResistance.ZPosColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ZPos' in table 'SolidResistance' is DBNull.", e)
                End Try
            End Get
            Set
                ' Writes ZPos through the row indexer.
                Me(Me.tableSolidResistance.ZPosColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Boolean view of the ZNeg cell, the last of the six direction flags; it throws
        ''' StrongTypingException on DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ZNeg() As Boolean
            Get
                Try 
                    ' DBNull in the ZNeg cell makes this cast fail, and the Catch rethrows with
                    ' the column name.
                    Return CType(Me(Me.tableSolidResistance.ZNegColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ZNeg' in table 'SolidResistance' is DBNull.", e)
                End Try
            End Get
            Set
                ' Stores the ZNeg flag; IsZNegNull returns False afterwards.
                Me(Me.tableSolidResistance.ZNegColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataRow.IsNull compares the SolidMain cell with DBNull without any cast, so it returns
        ''' True or False and never raises StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSolidMainNull() As Boolean
            Return Me.IsNull(Me.tableSolidResistance.SolidMainColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSolidMainNull()
            ' Storing Convert.DBNull marks SolidMain as empty. Because this goes through the
            ' indexer, it raises column-change events, and the DataRow rejects it if the column
            ' disallows nulls.
            Me(Me.tableSolidResistance.SolidMainColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' True when the Hidden cell holds DBNull. This is the check to make before reading Hidden,
        ''' whose getter would throw in that case.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHiddenNull() As Boolean
            Return Me.IsNull(Me.tableSolidResistance.HiddenColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHiddenNull()
            ' Clears Hidden to DBNull; from then on the Hidden getter throws until a Boolean is
            ' assigned again.
            Me(Me.tableSolidResistance.HiddenColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Tests the Include cell for DBNull without converting it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsIncludeNull() As Boolean
            Return Me.IsNull(Me.tableSolidResistance.IncludeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetIncludeNull()
            ' Empties the Include cell, after which reading Include throws StrongTypingException.
            Me(Me.tableSolidResistance.IncludeColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Tells an absent material name (DBNull) apart from a stored string, something the MatName
        ''' getter cannot do without throwing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatNameNull() As Boolean
            Return Me.IsNull(Me.tableSolidResistance.MatNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatNameNull()
            ' Puts DBNull into MatName; the MatName getter then throws until a string is assigned.
            Me(Me.tableSolidResistance.MatNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' True when Thickness holds DBNull, which lets callers skip rows without a value instead
        ''' of catching the getter's exception.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsThicknessNull() As Boolean
            Return Me.IsNull(Me.tableSolidResistance.ThicknessColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetThicknessNull()
            ' Clears Thickness to DBNull; this differs from storing 0, which reads back as 0.
            Me(Me.tableSolidResistance.ThicknessColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Checks ResistToFluid for DBNull with no cast involved.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsResistToFluidNull() As Boolean
            Return Me.IsNull(Me.tableSolidResistance.ResistToFluidColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetResistToFluidNull()
            ' Resets ResistToFluid to DBNull, so IsResistToFluidNull returns True and the getter
            ' throws.
            Me(Me.tableSolidResistance.ResistToFluidColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Tests the Type cell for DBNull before any String conversion is tried.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTypeNull() As Boolean
            Return Me.IsNull(Me.tableSolidResistance.TypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTypeNull()
            ' Empties the Type cell; reading Type afterwards throws StrongTypingException.
            Me(Me.tableSolidResistance.TypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Reports whether ResistToAllSolids holds DBNull, as opposed to True or False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsResistToAllSolidsNull() As Boolean
            Return Me.IsNull(Me.tableSolidResistance.ResistToAllSolidsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetResistToAllSolidsNull()
            ' Stores DBNull in ResistToAllSolids through the row indexer.
            Me(Me.tableSolidResistance.ResistToAllSolidsColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' True when XPos is DBNull, the case in which the XPos getter would throw.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsXPosNull() As Boolean
            Return Me.IsNull(Me.tableSolidResistance.XPosColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetXPosNull()
            ' Clears XPos to DBNull, leaving the flag unset, which is distinct from False.
            Me(Me.tableSolidResistance.XPosColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Checks XNeg for DBNull without converting it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsXNegNull() As Boolean
            Return Me.IsNull(Me.tableSolidResistance.XNegColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetXNegNull()
            ' Sets XNeg to DBNull through the indexer.
            Me(Me.tableSolidResistance.XNegColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' True when the YPos cell holds DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsYPosNull() As Boolean
            Return Me.IsNull(Me.tableSolidResistance.YPosColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetYPosNull()
            ' Clears YPos; its getter throws until a Boolean is stored again.
            Me(Me.tableSolidResistance.YPosColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Tests YNeg for DBNull, which is safe to call before reading the YNeg property.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsYNegNull() As Boolean
            Return Me.IsNull(Me.tableSolidResistance.YNegColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetYNegNull()
            ' Stores DBNull in the YNeg cell.
            Me(Me.tableSolidResistance.YNegColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' True when ZPos holds DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZPosNull() As Boolean
            Return Me.IsNull(Me.tableSolidResistance.ZPosColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZPosNull()
            ' Clears ZPos to DBNull through the row indexer.
            Me(Me.tableSolidResistance.ZPosColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Reports whether ZNeg is DBNull, the last of the direction-flag null checks.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZNegNull() As Boolean
            Return Me.IsNull(Me.tableSolidResistance.ZNegColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZNegNull()
            ' Empties the ZNeg cell, after which the ZNeg getter throws StrongTypingException.
            Me(Me.tableSolidResistance.ZNegColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class AssemblyRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Reference to the AssemblyRow that the event concerns. It is set only in the constructor,
        ''' so it never changes for the life of the event object.
        ''' </summary>
        Private eventRow As AssemblyRow
        
        ''' <summary>
        ''' What happened to the row, as a DataRowAction value such as Add, Change or Delete.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Captures the row and the action once. The class exposes no setters, so every handler
        ''' sees the same pair.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As AssemblyRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Returns the stored row reference itself, not a copy, so a handler reading its cells sees
        ''' their values at the time of reading.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As AssemblyRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Returns the action given at construction, letting a handler react differently to, for
        ''' example, an added row and a deleted one.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class PartRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Holds the PartRow the event refers to, fixed at construction.
        ''' </summary>
        Private eventRow As PartRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Stores the row and action; like the other event classes here, it has no way to change
        ''' them later.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As PartRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Gives the handler the same PartRow instance that was passed to the constructor.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As PartRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' The DataRowAction recorded when the event object was built.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TemperatureRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' TemperatureRow reference kept for handlers; it is never reassigned after the
        ''' constructor.
        ''' </summary>
        Private eventRow As TemperatureRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Pairs a TemperatureRow with the DataRowAction that applies to it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As TemperatureRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Returns the stored TemperatureRow reference.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As TemperatureRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class BCSurfRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' The BCSurfRow this event describes, written only by the constructor.
        ''' </summary>
        Private eventRow As BCSurfRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Records which BCSurfRow changed and how.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As BCSurfRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As BCSurfRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Action recorded for the BCSurfRow, read-only for handlers.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class BCRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Holds the BCRow reference passed to the constructor.
        ''' </summary>
        Private eventRow As BCRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Captures a BCRow and its DataRowAction for handlers.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As BCRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As BCRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Returns the DataRowAction given at construction.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class BCFunctRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' The BCFunctRow the event concerns; it is never reassigned.
        ''' </summary>
        Private eventRow As BCFunctRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Stores a BCFunctRow together with the action applied to it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As BCFunctRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Hands back the same BCFunctRow instance passed in.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As BCFunctRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class FunctionRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Keeps the FunctionRow reference supplied to the constructor.
        ''' </summary>
        Private eventRow As FunctionRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Pairs a FunctionRow with its DataRowAction; both stay fixed afterwards.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As FunctionRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As FunctionRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' The recorded action for the FunctionRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class FunctPropRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' FunctPropRow reference, set once in the constructor.
        ''' </summary>
        Private eventRow As FunctPropRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Captures a FunctPropRow and the action applied to it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As FunctPropRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Returns the stored FunctPropRow, not a copy.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As FunctPropRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class BCTableRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Holds the BCTableRow the event refers to.
        ''' </summary>
        Private eventRow As BCTableRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Records which BCTableRow changed and through which DataRowAction.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As BCTableRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As BCTableRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' DataRowAction stored for the BCTableRow event.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TableRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' The TableRow this event describes, fixed after construction.
        ''' </summary>
        Private eventRow As TableRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Stores a TableRow with its action for handlers to read.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As TableRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Returns the TableRow reference given to the constructor.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As TableRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class FluidRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' FluidRow reference, assigned only in the constructor.
        ''' </summary>
        Private eventRow As FluidRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Pairs a FluidRow with the DataRowAction applied to it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As FluidRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As FluidRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' The action recorded for the FluidRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class FluidPropRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Holds the FluidPropRow passed in at construction.
        ''' </summary>
        Private eventRow As FluidPropRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Captures a FluidPropRow and its action; neither can be changed afterwards.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As FluidPropRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Returns the stored FluidPropRow instance.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As FluidPropRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class GroupRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' The GroupRow the event concerns, never reassigned.
        ''' </summary>
        Private eventRow As GroupRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Records a GroupRow together with its DataRowAction.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As GroupRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As GroupRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Action stored for the GroupRow event.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class GroupItemRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' GroupItemRow reference kept for handlers.
        ''' </summary>
        Private eventRow As GroupItemRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Stores a GroupItemRow with the action applied to it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As GroupItemRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Hands back the GroupItemRow given to the constructor.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As GroupItemRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MaterialRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Holds the MaterialRow this event refers to.
        ''' </summary>
        Private eventRow As MaterialRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Pairs a MaterialRow with its DataRowAction, both fixed for the event's lifetime.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MaterialRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As MaterialRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' The DataRowAction recorded for the MaterialRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class UnitRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' UnitRow reference, set once in the constructor.
        ''' </summary>
        Private eventRow As UnitRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Captures which UnitRow changed and how.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As UnitRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Returns the stored UnitRow reference.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As UnitRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class Output_ParametersRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Holds the Output_ParametersRow passed to the constructor.
        ''' </summary>
        Private eventRow As Output_ParametersRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Records an Output_ParametersRow and the action applied to it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As Output_ParametersRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As Output_ParametersRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Action recorded for the Output_ParametersRow event.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class Turbulent_ParametersRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Turbulent_ParametersRow reference, never reassigned after construction.
        ''' </summary>
        Private eventRow As Turbulent_ParametersRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Pairs a Turbulent_ParametersRow with its DataRowAction.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As Turbulent_ParametersRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Returns the same Turbulent_ParametersRow instance that was passed in.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As Turbulent_ParametersRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class CorrelationRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Holds the CorrelationRow the event describes.
        ''' </summary>
        Private eventRow As CorrelationRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Stores a CorrelationRow and its action for handlers.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As CorrelationRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As CorrelationRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' DataRowAction recorded for the CorrelationRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class BlockRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' BlockRow reference, set only in the constructor.
        ''' </summary>
        Private eventRow As BlockRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Captures a BlockRow together with the action applied to it; both stay read-only
        ''' afterwards.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As BlockRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Returns the stored BlockRow reference.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As BlockRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' The action recorded for the BlockRow, the last of these event-argument classes with a
        ''' row and an action.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class ConvectionRegionRowChangeEvent
        Inherits Global.System.EventArgs
        
    End Class
    
End Class
