Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Xml.XPath
Imports System.Xml.Serialization

Module BCExternalWire
    Public ExWire As New ExternalWire

    '**  BCexternalwire object
    <Serializable()> _
    Public Class ExternalWire : Inherits GlbBC.BCwPtSurfBlk
        Public ambient As Single
        Public current As Single
        Public MakeCurrBC As Boolean
        Public term_type As Short                 'face terminal type; IN if = +1; OUT if = -1
        Public Crimp_flag As Boolean             'Are there crimp losses= negative or zero
        Public Data_file As String              'Name of the termianl data file
        Public term_area_inp As Double           'face terminal area
        Public cont_res As Double                'contact resistence

        Private x1_data() As Double
        Private x2_data() As Double
        Private slope_data(,) As Double
        Private slope2_data(,) As Double, intcept_data(,) As Double, intcept2_data(,) As Double
        Private m As Short
        Private n As Short
        Private slope, intcept, fvalue, coeff As Double
        Private x1_min As Double, x1_max As Double, x2_min As Double, x2_max As Double

        '
        '   Creates a ExternalWire into the model
        '
        Public Sub create_ExternalWire(ByVal Name_ As String, ByVal X1_ As String _
                                          , ByVal Y1_ As String, ByVal Z1_ As String _
                                          , ByVal X2_ As String, ByVal Y2_ As String _
                                          , ByVal Z2_ As String, ByVal PlaneSW_ As String _
                                          , ByVal SListstr As String _
                                          , ByVal Include_ As String _
                                          , ByVal Current_ As String, ByVal Temperature_ As String _
                                          , ByVal Cable_ As String, ByVal Crimp_ As String _
                                          , ByVal TType_ As String _
                                          , ByVal TSize_ As String _
                                          , ByVal Direction_ As String _
                                          , ByVal GType_ As String _
                                          , ByVal MakeCurrentBC_ As String)
            ' Include is read after create_helper, which receives Include_, the value "0" and an
            ' empty string for the other BC fields.
            Me.create_helper(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, PlaneSW_, SListstr, "0", "", Include_, Direction_, GType_)
            If (Include = False) Then
                unincludeBC()
            End If

            ' Duplicate names are rejected here only when User.errorCheckName is set.
            If User.errorCheckName Then
                If EMod.BCExternalWires.ContainsKey(Name_) Then
                    Throw New ArgumentException("Name already exists")
                End If
            End If

            'Current value
            If Current_ = "" Then
                Throw New Exception("Please enter Current Value")
            ElseIf IsNumeric(Current_) = False Then
                Throw New Exception("Invalid Current Value")
            End If
            current = CSng(Current_)

            'Ambient temp
            If Temperature_ = "" Then
                Throw New Exception("Please enter Ambient Temperature Value")
            ElseIf IsNumeric(Temperature_) = False Then
                Throw New Exception("Invalid Ambient Temperature Value")
            End If
            ' ambient is a Single, so the CDbl value is narrowed on assignment.
            ambient = CDbl(Temperature_)

            'Data file
            If Cable_ = "" Then
                Throw New Exception("Please Select Cable")
            ElseIf IsNumeric(Current_) = False Then
                Throw New Exception("Invalid Current Value")
            End If
            Data_file = Cable_

            'Crimp
            If Crimp_ = "" Then
                Throw New Exception("Please enter Crimp Resistance Value")
            ElseIf IsNumeric(Crimp_) = False Then
                Throw New Exception("Invalid Crimp Resistance Value")
            End If
            ' A zero or negative crimp value turns crimp losses off, and cont_res keeps its
            ' previous value.
            If CDbl(Crimp_) <= 0 Then
                Me.Crimp_flag = False
            Else
                Me.Crimp_flag = True
                Me.cont_res = CDbl(Crimp_)
            End If

            'TermSize
            If TSize_ = "" Then
                Throw New Exception("Please enter Terminal Size Value")
            ElseIf IsNumeric(TSize_) = False Then
                Throw New Exception("Invalid Terminal Size Value")
            End If
            Me.term_area_inp = CDbl(TSize_)

            ' TType_ is not checked first, so a non-numeric value makes CShort throw.
            Me.term_type = CShort(TType_)
            Me.MakeCurrBC = CBool(MakeCurrentBC_)

            ' The wire is stored under Me.Name as set by create_helper.
            EMod.BCExternalWires.Add(Me.Name, Me)

            '*** Print the output
            User.PrintUndoRedo("externalwire.delete_ExternalWire(" & Name_ & ")")
            User.PrintCmd("externalwire.create_ExternalWire(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & PlaneSW_ & ", " & SListstr & ", " & Include_ & ", " & Current_ & ", " & Temperature_ & ", " & Cable_ & ", " & Crimp_ & ", " & TType_ & ", " & TSize_ & ", " & Direction_ & ", " & GType_ & ", " & MakeCurrentBC_ & ")", True)
            User.PrintComment("ExternalWire < " & Name_ & " > created successfully", False)

            GlbDrawE.Draw_ExternalWire(Me, True)
        End Sub
        '
        '   Modify a plane ExternalWire
        '
        Public Sub modify_ExternalWire_plane(ByVal Name_ As String, ByVal X1_ As String _
                                                 , ByVal Y1_ As String, ByVal Z1_ As String _
                                                 , ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String _
                                                 , ByVal PlaneSW_ As String _
                                                 , ByVal SListstr As String, ByVal Direction_ As String _
                                                 , ByVal GType_ As String)

            Dim wire As ExternalWire = EMod.BCExternalWires.Item(Name_)
            ' The plane edit reuses the wire's existing Include setting.
            wire.check_BCwPtSrfBk_parameters(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, 0, "", wire.Include, PlaneSW_)
            wire.setBCPtSrfBkValues(Name_, wire.Include, PlaneSW_, GType_)
            wire.setPlaneInfo(SListstr, X1_, Y1_, Z1_, X2_, Y2_, Z2_, Direction_)

            'print output
            User.PrintCmd("externalwire.modify_ExternalWire_plane(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & PlaneSW_ & ", " & SListstr & ", " & Direction_ & ", " & GType_ & ")", True)
            User.PrintComment("ExternalWire < " & Name_ & " > modified successfully", False)

            'Redraw 3dEdge
            GlbDrawE.Draw_ExternalWire(wire, True)
        End Sub
        '
        '   Modify a ExternalWire
        '
        Public Sub modify_ExternalWire_data(ByVal Name_ As String, ByVal Current_ As String _
                                       , ByVal Temperature_ As String _
                                       , ByVal Cable_ As String, ByVal Crimp_ As String _
                                       , ByVal TType_ As String _
                                       , ByVal TSize_ As String, ByVal MakeCurrentBC_ As String)


            Dim wire As ExternalWire = EMod.BCExternalWires.Item(Name_)

            'Ambient temp
            If Temperature_ = "" Then
                Throw New Exception("Please enter Ambient Temperature Value")
            ElseIf IsNumeric(Temperature_) = False Then
                Throw New Exception("Invalid Ambient Temperature Value")
            End If
            ' Each field is stored as soon as it passes its check. A later failing check throws
            ' after earlier fields on wire have already changed.
            wire.ambient = CDbl(Temperature_)

            'Data file
            If Cable_ = "" Then
                Throw New Exception("Please Select Cable")
            ElseIf IsNumeric(Current_) = False Then
                Throw New Exception("Invalid Current Value")
            End If
            wire.Data_file = Cable_

            'Crimp
            If Crimp_ = "" Then
                Throw New Exception("Please enter Crimp Resistance Value")
            ElseIf IsNumeric(Crimp_) = False Then
                Throw New Exception("Invalid Crimp Resistance Value")
            End If
            If CDbl(Crimp_) <= 0 Then
                wire.Crimp_flag = False
            Else
                wire.Crimp_flag = True
                wire.cont_res = CDbl(Crimp_)
            End If

            'TermSize
            If TSize_ = "" Then
                Throw New Exception("Please enter Terminal Size Value")
            ElseIf IsNumeric(TSize_) = False Then
                Throw New Exception("Invalid Terminal Size Value")
            End If
            wire.term_area_inp = CDbl(TSize_)

            wire.term_type = CShort(TType_)
            wire.MakeCurrBC = CBool(MakeCurrentBC_)

            'Current value
            If IsNumeric(Current_) = False Then
                Throw New Exception("Invalid ExternalWire Value")
            End If
            wire.current = CSng(Current_)



            'print output
            User.PrintCmd("externalwire.modify_ExternalWire_data(" & Name_ & ", " & Current_ & ", " & Temperature_ & ", " & Cable_ & ", " & Crimp_ & ", " & TType_ & ", " & TSize_ & ", " & MakeCurrentBC_ & ")", True)
            User.PrintComment("ExternalWire < " & Name_ & " > modified successfully", False)


            'Redraw 3dEdge
            GlbDrawE.Draw_ExternalWire(wire, True)
        End Sub
        '
        '   Modify a BC color
        '
        Public Overrides Sub modify_BC_color(ByVal name_ As String, ByVal colorStr As String)
            Dim os As String
            Dim wire As ExternalWire = EMod.BCExternalWires.Item(name_)
            ' The undo command is built from the color held before the change.
            os = "current.modify_BC_color(" & wire.Name & ", " & User.getColorName(EMod.CurrentColor) & ")"
            Dim newColor As Color = User.getColorFromNameOrARGB(colorStr)
            EMod.CurrentColor = newColor
            User.PrintUndoRedo(os)
            User.PrintCmd("externalwire.modify_BC_color(" & name_ & ", " & colorStr & ")", True)
            User.PrintComment("ExternalWire < " & name_ & " > modified successfully", False)
        End Sub
        '
        '   Modify a BC value
        '
        Public Overrides Sub modify_BC_value(ByVal name_ As String, ByVal value As String)
            Dim os As String
            Dim wire As ExternalWire = EMod.BCExternalWires.Item(name_)
            ' The old current is captured before it is overwritten, so undo can restore it.
            os = "ExternalWire.modify_BC_value(" & wire.Name & ", " & CStr(wire.current) & ")"
            wire.current = CSng(value)
            User.PrintUndoRedo(os)
            User.PrintCmd("externalwire.modify_BC_value(" & name_ & ", " & value & ")", True)
            User.PrintComment("ExternalWire < " & name_ & " > modified successfully", False)
        End Sub
        '
        '   Deletes a ExternalWire
        '
        Public Sub delete_ExternalWire(ByVal Name_ As String)
            Dim wire As ExternalWire = EMod.BCExternalWires.Item(Name_)
            ' The whole model is redrawn after removal because the wire's own drawing no longer
            ' exists.
            Me.Delete(Name_, EMod.BCExternalWires)

            User.PrintCmd("externalwire.delete_ExternalWire(" & Name_ & ")", True)
            User.PrintComment("ExternalWire < " & Name_ & " > deleted successfully", False)


            'Redraw 3dEdge
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)

        End Sub

        '       **  Main subroutine for correlations
        Public Sub create_output()

            coeff = slope
            ' The equivalent temperature is where the fitted line crosses zero. For example, slope
            ' 0.5 and intercept -20 give coeff 0.5 and fvalue 40. A zero slope gives Infinity or
            ' NaN with Double division, not an exception.
            fvalue = -intcept / slope

        End Sub

        Public Sub do_calculation()
            'Do the calculation
            Dim temp_value As Single
            Dim temp_value1 As Double
            ' The second-derivative tables are sized (m, n) like the data tables, so indices 1..m
            ' and 1..n are valid and index 0 is unused.
            slope2_data = New Double(m, n) {}
            intcept2_data = New Double(m, n) {}

            Call splie2(x1_data, x2_data, slope_data, m, n, slope2_data)

            Call splie2(x1_data, x2_data, intcept_data, m, n, intcept2_data)

            temp_value = Math.Abs(Me.current)
            ' The tables are looked up with current in SI units, while ambient is passed as
            ' entered.
            Call User.Convert_Value_To_SI(temp_value, GlbUnitE.EnumUnitE.Current)

            ' x1 is ambient and x2 is current. splin2 interpolates along current in each row
            ' first, then across ambient.
            Call splin2(x1_data, x2_data, slope_data, slope2_data, m, n, Me.ambient, temp_value, slope) 'm2

            Call splin2(x1_data, x2_data, intcept_data, intcept2_data, m, n, Me.ambient, temp_value, intcept)
            If Crimp_flag Then
                temp_value1 = Math.Abs(temp_value)
                intcept = intcept - (temp_value1 ^ 2) * (Me.cont_res * 1.0E-03)
            End If

        End Sub

        Public Sub CreateBC(ByRef Temperature As Single, ByRef Conductance As Single)
            'Read in the ExternalWire correlation data
            Dim success As Boolean
            ' This must run first, because m, n and every data array come from the file.
            read_in_data(success)

            'Do the calcualtions
            do_calculation()

            'Do the output
            create_output()

            'Give the final values
            Temperature = CSng(fvalue)
            ' Conductance is the interpolated slope, and Temperature is -intercept/slope from
            ' create_output.
            Conductance = CSng(coeff)

            User.PrintComment("Inputs for the ExternalWire " & Me.Name & " is: " & "Temperature  =  " & Format(Temperature, "#0.0") & ", " & "Conductance = " & Format(Conductance) & "W/(C)", False)

        End Sub

        '**   Read the external correlation data from a file
        Public Sub read_in_data(ByRef success As Boolean)
            success = True
            Dim i As Int32
            Dim j As Int32
            Dim filename As String

            'Set the filename here
            filename = GlbDefinition.PthGUI + "\Libraries\Wires\" & Me.Data_file & ".dat"
            '0. Read in the data
            FileOpen(1, filename, OpenMode.Input)
            ' File layout: m, n, then m ambient points, n current points, then m*n slopes and m*n
            ' intercepts, each table row by row over ambient.
            Input(1, m)
            Input(1, n)


            ' Arrays are 1-based. Element 0 is allocated but never read.
            ReDim x1_data(m)
            ReDim x2_data(n)

            ReDim slope_data(m, n)
            ReDim intcept_data(m, n)

            ' Both axes must be strictly increasing for the bisection in splint. A repeated value
            ' stops the interpolation with a message.
            For j = 1 To m
                Input(1, x1_data(j))
            Next

            For i = 1 To n
                Input(1, x2_data(i))
            Next

            ' The bounds are taken from the first and last points, so this relies on the ascending
            ' order.
            x1_min = x1_data(1)
            x1_max = x1_data(m)
            x2_min = x2_data(1)
            x2_max = x2_data(n)

            For j = 1 To m
                For i = 1 To n
                    Input(1, slope_data(j, i))
                Next
            Next

            For j = 1 To m
                For i = 1 To n
                    Input(1, intcept_data(j, i))
                Next
            Next

            'Close the data file
            FileClose(1)
        End Sub

        Public Sub splie2(ByRef x1a() As Double, ByRef x2a() As Double, ByRef ya(,) As Double, ByVal ma As Short, ByVal na As Short, ByRef y2a(,) As Double)

            ' this routine calculates second derivatives by calling spline_cube for each
            ' row of output variable matrix. It is taken directly from poix. 
            ' local arrays

            Dim j As Integer
            Dim k As Integer
            Dim yj(), y2j() As Double


            ReDim yj(na)
            ReDim y2j(na)
            For j = 1 To ma
                '' copy row to local array
                For k = 1 To na
                    yj(k) = ya(j, k)
                    y2j(k) = y2a(j, k)
                Next k
                '' call spline_cube to get second derivatives 
                Call spline_cube(x2a, yj, na, 1.0E+30, 1.0E+30, y2j)
                For k = 1 To na
                    y2a(j, k) = y2j(k)
                Next k

            Next j

        End Sub

        Public Sub splin2(ByRef x1a() As Double, ByRef x2a() As Double, ByRef ya(,) As Double, ByRef y2a(,) As Double, ByVal ma As Short, ByVal na As Short, ByRef x1 As Double, ByRef x2 As Double, ByRef Y As Double)

            ' this routine carries out 2d spline interpolation(poix). Call splie2
            '  at initialisation with a function table ya(x1, x2) tabulated on 
            '  a rectangular mesh x1(j), j = 1,m; x2(k), k = 1,n, to produce
            '  second derivative table y2a(j, k). splin2 then interpolates value
            '  y at point (x1, x2). spline uses spline_cube and splint.
            '       NOTE: this routine was modified (7-93) from the original
            '  poix code so that the interpolation of the function is on x2 first
            '  and then x1 (previously x1 then x2).
            Dim j, k As Integer
            ' The temporaries are sized by ma and na, with index 0 unused.
            Dim yarr(ma), y2arr(ma), ytmparr(na), y2tmparr(na) As Double
            '  call splint m times ===> create ma x values.
            For j = 1 To ma

                'copy x1 row into temps
                For k = 1 To na
                    ytmparr(k) = ya(j, k)
                    y2tmparr(k) = y2a(j, k)
                Next k

                ' Each row is reduced to its value at the requested current, leaving ma values
                ' over ambient.
                Call splint(x2a, ytmparr, y2tmparr, na, x2, yarr(j))

            Next j

            'call spline for a single spline interpolation through the
            ' m x values to get y2 values at evaluation point x1.


            Call spline_cube(x1a, yarr, ma, 1.0E+30, 1.0E+30, y2arr)
            '  call splint to get interpolated value
            Call splint(x1a, yarr, y2arr, ma, x1, Y)

        End Sub


        '*     Second derivatives for cubic spline interpolation
        '      (appx 3.2 numerical recipes frotran-77 version)
        Public Sub spline_cube(ByRef X() As Double, ByRef Y() As Double, ByRef n As Short _
                               , ByVal yp1 As Double, ByVal ypn As Double, ByRef y2() As Double)

            ';       cubic spline interpolation routine from numerical recipes
            ';             given arrays x(1:n) and y(1:n) containing a tabulated function and
            ';             given values yp1 and ypn for the 1st derivatives of the interplant at
            ';             points 1 and n resp., this rtn returns and array y2(1:n) of len n which
            ';             contains 2nd derivatives of the interpolatin function at tabulated points x(i)
            ';             if yp1 and/or ypn = 1e30 or greater then the routine is signaled
            ';             to set the corresponding boundary condition for a natural spline with zero
            ';             second derivative on that boundary

            Dim i As Short
            Dim sig, p, qn, un As Double
            'temp array
            Dim u() As Double

            ' u must hold index n-1 for the last equation, so it is sized n.
            ReDim Preserve u(n)


            ' Any value above 9.9e29 selects a natural spline end with zero second derivative.
            ' Every call in this file passes 1.0E+30.
            If (yp1 > 9.9 * 10 ^ (29)) Then
                'lower boundary condition is pos infinity
                y2(1) = 0
                u(1) = 0
            Else
                y2(1) = -0.5
                u(1) = (3.0 / (X(2) - X(1))) * ((Y(2) - Y(1)) / (X(2) - X(1)) - yp1)
            End If

            ' This is the forward sweep of the tridiagonal solve. Each step uses the y2 and u
            ' values from the previous index.
            For i = 2 To n - 1
                'this is the decomposition loop of the tridiagonal algorithm
                'y2 and u are used for temp storage here
                sig = (X(i) - X(i - 1)) / (X(i + 1) - X(i - 1))
                p = sig * y2(i - 1) + 2.0
                y2(i) = (sig - 1.0) / p
                u(i) = (Y(i + 1) - Y(i)) / (X(i + 1) - X(i)) - (Y(i) - Y(i - 1)) / (X(i) - X(i - 1))
                u(i) = (6.0 * u(i) / (X(i + 1) - X(i - 1)) - sig * u(i - 1)) / p
            Next i

            If (ypn > 9.9 * 10 ^ 29) Then
                'upper boundary condtion is pos infinity
                qn = 0
                un = 0
            Else
                qn = 0.5
                un = (3.0 / (X(n) - X(n - 1))) * (ypn - (Y(n) - Y(n - 1)) / (X(n) - X(n - 1)))
            End If

            ' This closes the system at the upper end. With a natural end, qn and un are 0, so
            ' y2(n) is 0.
            y2(n) = (un - qn * u(n - 1)) / (qn * y2(n - 1) + 1.0)

            ' The back substitution must run from high to low index, because each y2(i) needs the
            ' finished y2(i + 1).
            For i = n - 1 To 1 Step -1
                'this is the backsubstitution of the tridag algorithm
                y2(i) = y2(i) * y2(i + 1) + u(i)
            Next i

        End Sub

        '
        '            *  Cubic spline interpolation
        '             (appx 3.3 numerical recipes frotran-77 version)
        Public Sub splint(ByRef xa() As Double, ByRef ya() As Double, ByRef y2a() As Double, ByRef n As Short, ByVal X As Double, ByRef Y As Double)
            '
            Dim k As Short
            Dim klo, khi As Short
            Dim h, b, A As Double
            klo = 1

            khi = n
            Do While (khi - klo > 1)
                ' Short division gives a Double, which is rounded half-to-even on assignment. klo
                ' 1, khi 4 gives 2.5, so k is 2; klo 2, khi 5 gives 3.5, so k is 4. k always stays
                ' strictly between klo and khi.
                k = (khi + klo) / 2
                If (xa(k) > X) Then
                    khi = k
                Else
                    klo = k
                End If
            Loop
            h = xa(khi) - xa(klo)

            ' A one-point axis also gives h = 0. Y is left holding whatever it had before.
            If h = 0 Then
                MsgBox(" Spline routine finds repeated x-value. Check data! ")
                Exit Sub
            End If

            ' A + b = 1, so X at xa(klo) returns ya(klo) exactly. An X outside the table is
            ' extrapolated from the end interval.
            A = (xa(khi) - X) / h
            b = (X - xa(klo)) / h
            Y = A * ya(klo) + b * ya(khi) + ((A ^ 3 - A) * y2a(klo) + (b ^ 3 - b) * y2a(khi)) * (h * h) / 6
        End Sub

    End Class

End Module
