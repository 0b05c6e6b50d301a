' A panel that folds down to its caption strip and unfolds again when the caption, its label or
' its button is clicked. Collapse saves the current height in panelHeight before shrinking, and
' Expand restores that saved height, so Expand gives the right size only after Collapse has run.
' The button image switches between the first and second image-list entries to show the state. The
' caption is painted with a white-to-blue gradient and an outline.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Public Class ctlCollapse
    Inherits System.Windows.Forms.Panel
    Public blnExpanded As Boolean = True
    Public panelHeight As Integer
    Public blnAutosize As Boolean = False
    Private OutlineWidth As Integer = 1
    Private OutlinePen As New Pen(Color.SteelBlue, OutlineWidth)
    Private FirstGradientColor As Color = Color.White
    Private SecondGradientColor As Color = Color.FromArgb(255, 199, 212, 247)

    Public Property CaptionTitle() As String
        Get
            Return Me.Label1.Text
        End Get
        Set(ByVal Value As String)
            Me.Label1.Text = Value
        End Set
    End Property
    Public Property UseAutoSize() As Boolean
        Get
            Return blnAutosize
        End Get
        Set(ByVal Value As Boolean)
            blnAutosize = Value
        End Set
    End Property
    Public Sub New()
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Public Sub Collapse()
        If blnExpanded = True Then
            ' AutoSize is switched off first; otherwise the panel could resize itself and undo the
            ' shrink to caption height.
            Me.AutoSize = False
            ' Saved before shrinking so Expand can restore this exact height.
            panelHeight = Me.Height
            blnExpanded = False
            Me.Button1.Image = ImageList1.Images(1)
            Me.Height = Me.DocumentCaption.Height
        Else
            Exit Sub
        End If
    End Sub
    Public Sub Expand()
        ' AutoSize comes back only when UseAutoSize was set to True.
        If blnAutosize Then Me.AutoSize = True
        blnExpanded = True
        Me.Button1.Image = ImageList1.Images(0)
        Me.Height = panelHeight
    End Sub
    ''' <summary>
    ''' One handler serves all three controls, so a click anywhere on the caption toggles the state.
    ''' </summary>
    Private Sub DocumentCaption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, Label1.Click, DocumentCaption.Click
        If blnExpanded Then
            Collapse()
        Else
            Expand()
        End If
    End Sub

    Private Sub DocumentCaption_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles DocumentCaption.Paint
        Dim bannerRect As New Rectangle(0, 0, DocumentCaption.Width, DocumentCaption.Height)
        Dim topGrad As New Drawing2D.LinearGradientBrush(bannerRect, FirstGradientColor, SecondGradientColor, 1.0F, False)
        e.Graphics.FillRectangle(topGrad, New Rectangle(1, 0, (DocumentCaption.Width) - 1, DocumentCaption.Height - 1))
        ' Width − 1 and Height − 1 keep the right and bottom edges of the one-pixel outline inside
        ' the drawable area.
        Dim outlinerect As New Rectangle(0, 0, (Me.Width) - 1, (Me.Height) - 1)
        e.Graphics.DrawRectangle(OutlinePen, outlinerect)
        ' The brush is made on every paint, so it is disposed here; the pen is a field and is
        ' reused.
        topGrad.Dispose()
    End Sub
End Class
