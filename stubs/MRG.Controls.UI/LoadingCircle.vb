' STAND-IN for the LoadingCircle control (MRG.Controls.UI), not served. Only the members the import
' wizard (InterfaceItemsIBForm2/3) sets: while Active it draws NumberSpoke spokes of SpokeThickness from
' InnerCircleRadius to OuterCircleRadius around its centre in Color, the brightest spoke stepping on
' every RotationSpeed milliseconds. StylePreset IE7 gives the values the wizard's designers carry for it.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace MRG.Controls.UI

    Public Class LoadingCircle
        Inherits Control

        Public Enum StylePresets
            Custom
            IE7
        End Enum

        Private ReadOnly Timer As New Timer
        Private Paso As Integer

        Public Property Color As Color = Color.DarkGray
        Public Property InnerCircleRadius As Integer = 8
        Public Property OuterCircleRadius As Integer = 9
        Public Property NumberSpoke As Integer = 24
        Public Property SpokeThickness As Integer = 4

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)
            Timer.Interval = 10
            AddHandler Timer.Tick, Sub()
                                       Paso = (Paso + 1) Mod Math.Max(NumberSpoke, 1)
                                       Invalidate()
                                   End Sub
        End Sub

        Public Property Active As Boolean
            Get
                Return Timer.Enabled
            End Get
            Set(value As Boolean)
                Timer.Enabled = value
                Invalidate()
            End Set
        End Property

        Public Property RotationSpeed As Integer
            Get
                Return Timer.Interval
            End Get
            Set(value As Integer)
                Timer.Interval = Math.Max(value, 1)
            End Set
        End Property

        Private _stylePreset As StylePresets
        Public Property StylePreset As StylePresets
            Get
                Return _stylePreset
            End Get
            Set(value As StylePresets)
                _stylePreset = value
                If value = StylePresets.IE7 Then
                    NumberSpoke = 24 : SpokeThickness = 4 : InnerCircleRadius = 8 : OuterCircleRadius = 9 : RotationSpeed = 10
                End If
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Not Active OrElse NumberSpoke < 1 Then Return
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            Dim centro As New PointF(Width / 2.0F, Height / 2.0F)
            For i = 0 To NumberSpoke - 1
                Dim angulo = 2 * Math.PI * (Paso + i) / NumberSpoke
                Dim alfa = CInt(255 * (i + 1) / NumberSpoke)
                Using lapiz As New Pen(Color.FromArgb(alfa, Color), SpokeThickness) With {.StartCap = LineCap.Round, .EndCap = LineCap.Round}
                    e.Graphics.DrawLine(lapiz,
                        CSng(centro.X + InnerCircleRadius * Math.Cos(angulo)), CSng(centro.Y + InnerCircleRadius * Math.Sin(angulo)),
                        CSng(centro.X + OuterCircleRadius * Math.Cos(angulo)), CSng(centro.Y + OuterCircleRadius * Math.Sin(angulo)))
                End Using
            Next
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Timer.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
