' Stand-in for the CircularProgressBar control (and the WinFormAnimation names its designer sets),
' packages that can't be had here: the members the Inspectie designer and code set. It draws the
' ring, the part of it that Value fills in ProgressColor, and Text in the middle; no animation.
Namespace WinFormAnimation

    Public Enum KnownAnimationFunctions
        None
        Liner
    End Enum

End Namespace

Namespace CircularProgressBar

    Public Class CircularProgressBar
        Inherits Control

        Private miValue As Integer
        Private moProgressColor As Color = Color.Green

        Public Property AnimationFunction As WinFormAnimation.KnownAnimationFunctions
        Public Property AnimationSpeed As Integer
        Public Property MarqueeAnimationSpeed As Integer
        Public Property Minimum As Integer = 0
        Public Property Maximum As Integer = 100
        Public Property InnerColor As Color = Color.White
        ''' <summary>
        ''' InnerMargin, InnerWidth, OuterMargin and OuterWidth, like SecondaryFont and the
        ''' superscript and subscript properties below, are only stored and never read in this stub,
        ''' whereas the real control uses the margins and widths to place its rings and draws
        ''' SuperscriptText and SubscriptText beside Text in SecondaryFont.
        ''' </summary>
        Public Property InnerMargin As Integer
        Public Property InnerWidth As Integer
        Public Property OuterColor As Color = Color.Gray
        Public Property OuterMargin As Integer
        Public Property OuterWidth As Integer
        Public Property ProgressWidth As Integer = 10
        Public Property StartAngle As Integer
        Public Property SecondaryFont As Font
        Public Property SubscriptColor As Color
        Public Property SubscriptMargin As Padding
        Public Property SubscriptText As String = ""
        Public Property SuperscriptColor As Color
        Public Property SuperscriptMargin As Padding
        Public Property SuperscriptText As String = ""
        Public Property TextMargin As Padding

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property Value As Integer
            Get
                Return miValue
            End Get
            Set(value As Integer)
                miValue = Math.Max(Minimum, Math.Min(Maximum, value))
                Invalidate()
            End Set
        End Property

        Public Property ProgressColor As Color
            Get
                Return moProgressColor
            End Get
            Set(value As Color)
                moProgressColor = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim liSide As Integer = Math.Min(Width, Height) - ProgressWidth - 2
            If liSide <= 0 Then Return
            Dim loRing As New Rectangle((Width - liSide) \ 2, (Height - liSide) \ 2, liSide, liSide)
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Using loInner As New SolidBrush(InnerColor), loOuter As New Pen(OuterColor, ProgressWidth), loProgress As New Pen(ProgressColor, ProgressWidth)
                e.Graphics.FillEllipse(loInner, loRing)
                e.Graphics.DrawEllipse(loOuter, loRing)
                If Maximum > Minimum AndAlso miValue > Minimum Then
                    e.Graphics.DrawArc(loProgress, loRing, StartAngle, CSng(360.0 * (miValue - Minimum) / (Maximum - Minimum)))
                End If
            End Using
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub
    End Class

End Namespace
