' A menu item the ToolStrip designer offers for every item kind, carrying a Url string under its
' own designer property category.
Imports System.Windows.Forms

<System.Windows.Forms.Design.ToolStripItemDesignerAvailability(System.Windows.Forms.Design.ToolStripItemDesignerAvailability.All)>
Public Class RToolStripMenuItem
    Inherits ToolStripMenuItem
    Public Sub New()
    End Sub

    Private _Url As String

    <System.ComponentModel.Category("My RToolStripMenuItem Propertys")>
    Public Property Url As String
        Get
            Return _Url
        End Get
        Set(value As String)
            _Url = value
            ' Asks for a repaint each time Url is set, even to the same value.
            Me.Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)


    End Sub

End Class
