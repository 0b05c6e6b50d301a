' Starts the owc11.exe installer from the PthGUI folder when the link is clicked, or shows a
' message if the file is not there.
Imports System.IO

Public Class ctlOWCinstall

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            ' The file name is appended directly, so PthGUI must already end with a path
            ' separator.
            If File.Exists(PthGUI & "owc11.exe") Then
                Process.Start(PthGUI & "owc11.exe")
            Else
                MsgBox("Unable to find owc11.exe. Please search online for Microsoft 2003 Office Web Components or contact ELBEVEL.")
                Exit Sub
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
