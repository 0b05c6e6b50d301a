''' <summary>
''' A user control for building a list of tables and functions: the user picks them from a combo box
''' into a list box, removes them, opens their detail forms, or creates new ones through modal
''' dialogs. Details looks the combo text up in EMod.Tables and EMod.Functions. The creation
''' handlers add each new object to both lists. Each handler sends any exception to
''' User.PrintErr(ex, False, "").
''' </summary>
Public Class ctrlTabFuns
   Inherits System.Windows.Forms.UserControl

   Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
      Try
         'Add table / functions to listbox
         If cbofuntab.Text <> "" Then
            ' No duplicate check, so the same item can be added more than once.
            TabFunListBox.Items.Add(cbofuntab.SelectedItem)
         End If

      Catch ex As Exception
         User.PrintErr(ex, False, "")
      End Try

   End Sub

   Private Sub RemoveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveButton.Click
      Try
         ' Empty Text means nothing is selected, so there is nothing to remove.
         If TabFunListBox.Text = "" Then Exit Sub
         TabFunListBox.Items.Remove(TabFunListBox.SelectedItem)
      Catch ex As Exception
         User.PrintErr(ex, False, "")
      End Try
   End Sub

   Private Sub DetailsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetailsButton.Click
      Try

         If cbofuntab.Text = "" Then
            ' Thrown so the Catch below reports it through PrintErr.
            Throw New Exception("No Function or Table selected")
         End If

         ' Case-insensitive, with no early exit, so a name shared by a table and a function opens
         ' both forms.
         For i As Integer = 0 To EMod.Tables.Count - 1
            If cbofuntab.Text.ToLower = EMod.Tables(i).Name.ToLower Then
               AddTab(TabFrmTimeTable, frmTimeTable, "Tabular Data", FormEnum.TimeTable)
               frmTimeTable.cbotable.Text = cbofuntab.Text
            End If
         Next

         For i As Integer = 0 To EMod.Functions.Count - 1
            If cbofuntab.Text.ToLower = EMod.Functions(i).Name.ToLower Then
               ShowEForm(frmFunctVar, FormEnum.FunctVar)
               frmFunctVar.cbofunct.Text = cbofuntab.Text
            End If
         Next

      Catch ex As Exception
         User.PrintErr(ex, False, "")
      End Try

   End Sub

   Private Sub NewTableButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewTableButton.Click
      'make cbo
      Try

         Using fc As Form = New Form
         fc.AutoSize = True
         ' Initializing stays True only while the form is built and switched to create mode;
         ' Finally also resets it on failure.
         MDI3D.Initializing = True
         Dim TF As New formTimeTable
         TF.CreateMode()
         MDI3D.Initializing = False
         fc.Controls.Add(TF)
         If fc.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Finds the created table in EMod.Tables so both lists hold the same VarTable object.
            Dim nTable As VarTable = User.getObjectFromList(TF.lastCreatedTable, EMod.Tables)
            cbofuntab.Items.Add(nTable)
            TabFunListBox.Items.Add(nTable)
         End If
         End Using
      Catch ex As Exception
         User.PrintErr(ex, False, "")
      Finally
         MDI3D.Initializing = False
      End Try

   End Sub

   Private Sub NewFunctionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewFunctionButton.Click
      'make cbo
      Try

         MDI3D.Initializing = True
         ' Using disposes the dialog once ShowDialog returns.
         Using TF As New formFunctVar(False)
         TF.CreateMode()
         MDI3D.Initializing = False
         If TF.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim nFunct As VarFunct = User.getObjectFromList(TF.lastCreatedFunction, EMod.Functions)
            cbofuntab.Items.Add(nFunct)
            TabFunListBox.Items.Add(nFunct)
         End If
         End Using
      Catch ex As Exception
         User.PrintErr(ex, False, "")
      Finally
         MDI3D.Initializing = False
      End Try

   End Sub
End Class
