' Stand-in for the FontAwesome.Sharp icon library, which the registry here does not serve. There
' is no icon font, so each control shows the name of its IconChar in its IconColor.
Namespace Global.FontAwesome.Sharp
    Public Enum IconChar
        None
        Play
        Pause
        Backward
        Forward
        VolumeHigh
        VolumeLow
        VolumeXmark
        Ellipsis
        Expand
        Compress
        ExclamationTriangle
    End Enum

    Public Enum IconFont
        Auto
    End Enum

    Public Class IconButton
        Inherits Button

        Private _iconChar As IconChar
        Private _iconColor As Color

        Public Property IconChar As IconChar
            Get
                Return _iconChar
            End Get
            Set(value As IconChar)
                _iconChar = value
                Text = value.ToString()
            End Set
        End Property

        Public Property IconColor As Color
            Get
                Return _iconColor
            End Get
            Set(value As Color)
                _iconColor = value
                ForeColor = value
            End Set
        End Property

        Public Property IconFont As IconFont
        ''' <summary>
        ''' Here IconFont and IconSize are only stored and change nothing, while FontAwesome.Sharp
        ''' uses them to choose and size the drawn glyph.
        ''' </summary>
        Public Property IconSize As Integer
    End Class

    Public Class IconPictureBox
        Inherits PictureBox

        Public Property IconChar As IconChar
        Public Property IconColor As Color
        Public Property IconFont As IconFont
        Public Property IconSize As Integer

        Protected Overrides Sub OnPaint(pe As PaintEventArgs)
            MyBase.OnPaint(pe)
            TextRenderer.DrawText(pe.Graphics, IconChar.ToString(), Font, ClientRectangle, IconColor)
        End Sub
    End Class
End Namespace
