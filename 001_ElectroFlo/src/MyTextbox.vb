Imports System.Windows.Forms
Public Class MyTextbox
    Inherits TextBox
    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub OnLostFocus(e As System.EventArgs)
        MyBase.OnLostFocus(e)
        ' Base LostFocus handlers run first, then Check_Text receives the current text.
        Check_Text(Me.Text)
    End Sub
End Class
