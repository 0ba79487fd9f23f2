' Strongly typed access to My Project\Resources.resx (manifest resource ClientShare.Resources.resources),
' written by hand in the form Visual Basic's resource generator gives it.
Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("ClientShare.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property BkgImage() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BkgImage", Culture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
