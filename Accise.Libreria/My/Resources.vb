' The images of My.Resources (no art is in the repo): each one a blank placeholder of the size its
' name gives, made in code.
Namespace My.Resources

    ''' <summary>
    ''' HideModuleName lets callers write My.Resources.imgAggiungi16 without naming the Resources
    ''' module.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        ''' <summary>
        ''' Every property below goes through this helper, so each read builds a new blank square
        ''' bitmap of side lato pixels. Nothing is cached: two reads of the same property return two
        ''' distinct objects, and each caller owns the one it gets.
        ''' </summary>
        Private Function Vuota(ByVal lato As Integer) As System.Drawing.Bitmap
            Return New System.Drawing.Bitmap(lato, lato)
        End Function

        ''' <summary>
        ''' Names ending in 16 get a side of 16 pixels.
        ''' </summary>
        Friend ReadOnly Property imgAggiungi16 As System.Drawing.Bitmap
            Get
                Return Vuota(16)
            End Get
        End Property
        Friend ReadOnly Property imgAnteprima16 As System.Drawing.Bitmap
            Get
                Return Vuota(16)
            End Get
        End Property
        ''' <summary>
        ''' Names with 48 in them get a side of 48 pixels, for example 48 × 48 here. This includes
        ''' the variants ending in p.
        ''' </summary>
        Friend ReadOnly Property imgCheck48 As System.Drawing.Bitmap
            Get
                Return Vuota(48)
            End Get
        End Property
        ''' <summary>
        ''' This has the same 48-pixel side as imgCheck48, so the two are indistinguishable at run
        ''' time.
        ''' </summary>
        Friend ReadOnly Property imgCheck48p As System.Drawing.Bitmap
            Get
                Return Vuota(48)
            End Get
        End Property
        Friend ReadOnly Property imgEdit16 As System.Drawing.Bitmap
            Get
                Return Vuota(16)
            End Get
        End Property
        Friend ReadOnly Property imgElimina16 As System.Drawing.Bitmap
            Get
                Return Vuota(16)
            End Get
        End Property
        ''' <summary>
        ''' This has a 16-pixel side like imgElimina16.
        ''' </summary>
        Friend ReadOnly Property imgElimina1_16 As System.Drawing.Bitmap
            Get
                Return Vuota(16)
            End Get
        End Property
        ''' <summary>
        ''' This is 48 pixels, like the other 48 images.
        ''' </summary>
        Friend ReadOnly Property imgElimina48 As System.Drawing.Bitmap
            Get
                Return Vuota(48)
            End Get
        End Property
        Friend ReadOnly Property imgElimina48p As System.Drawing.Bitmap
            Get
                Return Vuota(48)
            End Get
        End Property
        Friend ReadOnly Property imgGriglia16 As System.Drawing.Bitmap
            Get
                Return Vuota(16)
            End Get
        End Property
        Friend ReadOnly Property imgHelp16 As System.Drawing.Bitmap
            Get
                Return Vuota(16)
            End Get
        End Property
        Friend ReadOnly Property imgHelp48 As System.Drawing.Bitmap
            Get
                Return Vuota(48)
            End Get
        End Property
        Friend ReadOnly Property imgHelp48p As System.Drawing.Bitmap
            Get
                Return Vuota(48)
            End Get
        End Property
        ''' <summary>
        ''' This module is Friend, so it is separate from the imgNuovo16 in Accise.Aziende's own
        ''' My.Resources, which fAzienda uses for its button.
        ''' </summary>
        Friend ReadOnly Property imgNuovo16 As System.Drawing.Bitmap
            Get
                Return Vuota(16)
            End Get
        End Property
        Friend ReadOnly Property imgPrecedente16 As System.Drawing.Bitmap
            Get
                Return Vuota(16)
            End Get
        End Property
        Friend ReadOnly Property imgPrimo16 As System.Drawing.Bitmap
            Get
                Return Vuota(16)
            End Get
        End Property
        Friend ReadOnly Property imgRileggi16 As System.Drawing.Bitmap
            Get
                Return Vuota(16)
            End Get
        End Property
        Friend ReadOnly Property imgSalva16 As System.Drawing.Bitmap
            Get
                Return Vuota(16)
            End Get
        End Property
        Friend ReadOnly Property imgStampa16 As System.Drawing.Bitmap
            Get
                Return Vuota(16)
            End Get
        End Property
        Friend ReadOnly Property imgSuccessivo16 As System.Drawing.Bitmap
            Get
                Return Vuota(16)
            End Get
        End Property
        Friend ReadOnly Property imgUltimo16 As System.Drawing.Bitmap
            Get
                Return Vuota(16)
            End Get
        End Property
        ''' <summary>
        ''' This is 16 pixels.
        ''' </summary>
        Friend ReadOnly Property imgZoom16 As System.Drawing.Bitmap
            Get
                Return Vuota(16)
            End Get
        End Property
        ''' <summary>
        ''' This is 16 pixels, the same as imgZoom16. A trailing p does not change the size here;
        ''' only the 48 variants are larger.
        ''' </summary>
        Friend ReadOnly Property imgZoom16p As System.Drawing.Bitmap
            Get
                Return Vuota(16)
            End Get
        End Property

    End Module

End Namespace
