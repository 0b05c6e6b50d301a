Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbGeom

Namespace OffLine.Installer
''' <summary>
''' Install, Commit and Rollback only call the base class, so this installer adds no steps of its
''' own.
''' </summary>
<System.ComponentModel.RunInstaller(True)> Public Class InstallerClass
    Inherits System.Configuration.Install.Installer

    Public Sub New()
        MyBase.New()

    End Sub
    ''' <summary>
    ''' Closes the form that directly holds the clicked button. If the button sits inside a panel or
    ''' other container, the cast to Form fails.
    ''' </summary>
    Private Sub closeform(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim mySend As Button = CType(sender, Button)
        Dim myForm As Form = CType(mySend.Parent, Form)
        myForm.Close()
    End Sub

    'This method is called in the "Install" Mode
    Public Overrides Sub Install(ByVal savedState As IDictionary)

        'Call base class' method.
        MyBase.Install(savedState)

    End Sub

    'This method is called in "Commit" mode
    Public Overrides Sub Commit(ByVal savedState As IDictionary)

        'Call base class' method.
        MyBase.Commit(savedState)

    End Sub 'Commit

    'This method is called in "Rollback" mode.
    Public Overrides Sub Rollback(ByVal savedState As IDictionary)

        'Call base class' method.
        MyBase.Rollback(savedState)

    End Sub


End Class 'InstallerClass
End Namespace
