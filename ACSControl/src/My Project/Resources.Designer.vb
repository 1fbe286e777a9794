Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ACSControl.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = Value
            End Set
        End Property

        ''' <summary>Path of the language .resx file: relative to the working directory, else to the program folder.</summary>
        Friend ReadOnly Property langFile() As String
            Get
                Dim path = ResourceManager.GetString("langFile", resourceCulture)
                If Global.System.IO.File.Exists(path) Then Return path
                Return Global.System.IO.Path.Combine(Global.System.Windows.Forms.Application.StartupPath, path)
            End Get
        End Property

        Friend ReadOnly Property BtnEdit() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BtnEdit", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BtnNew() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BtnNew", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BtnToPrint() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BtnToPrint", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property webcam_logo() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("webcam_logo", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
