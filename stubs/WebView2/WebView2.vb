' Stand-in for the WebView2 browser control, used off Windows (there the real package). There is
' no browser engine here: Navigate keeps the address and the control shows it.
Imports System.ComponentModel
Imports Microsoft.Web.WebView2.Core

Namespace Global.Microsoft.Web.WebView2.WinForms
    Public Class CoreWebView2CreationProperties
    End Class

    Public Class WebView2
        Inherits Control
        Implements ISupportInitialize

        Public Property AllowExternalDrop As Boolean
        Public Property CreationProperties As CoreWebView2CreationProperties
        Public Property DefaultBackgroundColor As Color
        Public Property ZoomFactor As Double
        Public ReadOnly Property CoreWebView2 As CoreWebView2

        Public Event CoreWebView2InitializationCompleted As EventHandler(Of CoreWebView2InitializationCompletedEventArgs)

        ''' <summary>
        ''' Here the CoreWebView2 is created and CoreWebView2InitializationCompleted is raised
        ''' before the call returns an already completed task; in WebView2 both happen later, once
        ''' the browser has started.
        ''' </summary>
        Public Function EnsureCoreWebView2Async() As Task
            If _CoreWebView2 Is Nothing Then
                _CoreWebView2 = New CoreWebView2(Me)
                RaiseEvent CoreWebView2InitializationCompleted(Me, New CoreWebView2InitializationCompletedEventArgs())
            End If
            Return Task.CompletedTask
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, DefaultBackgroundColor)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace Global.Microsoft.Web.WebView2.Core
    Public Class CoreWebView2InitializationCompletedEventArgs
        Inherits EventArgs
    End Class

    Public Class CoreWebView2Settings
        Public Property AreBrowserAcceleratorKeysEnabled As Boolean = True
        Public Property AreDefaultContextMenusEnabled As Boolean = True
    End Class

    Public Class CoreWebView2
        Private ReadOnly view As Control

        Friend Sub New(view As Control)
            Me.view = view
        End Sub

        Public ReadOnly Property Settings As New CoreWebView2Settings

        Public Sub Navigate(uri As String)
            view.Text = uri
            view.Invalidate()
        End Sub
    End Class
End Namespace
