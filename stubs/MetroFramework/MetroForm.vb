' Stand-in for MetroFramework's MetroForm (MetroFramework.dll, not served by NuGet here): a plain
' Windows Forms form with the flat header the program's forms are laid out for (padding 20,60,20,20,
' the title drawn in the header) and the ShadowType that LoginFrm sets. Only what ACSControl calls.
Namespace MetroFramework.Forms

    Public Enum MetroFormShadowType
        None
        AeroShadow
    End Enum

    Public Class MetroForm
        Inherits Form

        Public Property ShadowType As MetroFormShadowType = MetroFormShadowType.None

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
        End Sub

        Protected Overrides ReadOnly Property DefaultPadding As Padding
            Get
                Return New Padding(20, 60, 20, 20)
            End Get
        End Property

        ' A drop shadow for the window where the system draws one (CS_DROPSHADOW).
        Protected Overrides ReadOnly Property CreateParams As CreateParams
            Get
                Dim cp = MyBase.CreateParams
                If ShadowType <> MetroFormShadowType.None Then cp.ClassStyle = cp.ClassStyle Or &H20000
                Return cp
            End Get
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using f As New Font(Font.FontFamily, 18, FontStyle.Regular, GraphicsUnit.Pixel)
                TextRenderer.DrawText(e.Graphics, Text, f, New Point(20, 20), ForeColor)
            End Using
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub
    End Class

End Namespace
