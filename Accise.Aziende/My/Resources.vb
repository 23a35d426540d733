' The images of My.Resources (no art is in the repo): blank placeholders made in code.
Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Friend ReadOnly Property icoBuilding As System.Drawing.Icon
            Get
                Return System.Drawing.Icon.FromHandle(New System.Drawing.Bitmap(16, 16).GetHicon())
            End Get
        End Property

        Friend ReadOnly Property imgNuovo16 As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(16, 16)
            End Get
        End Property

    End Module

End Namespace
