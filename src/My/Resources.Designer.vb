' The project's own resources (My.Resources): the images that the forms use, read from My\Resources.resx.
Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("PCDMIS_OI.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property


        Friend ReadOnly Property Anhalten() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Anhalten", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Augen() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Augen", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Barcode() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Barcode", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_action_make_fav() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("button_action_make_fav", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_action_make_fav_Desabled() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("button_action_make_fav_Desabled", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cancel() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Cancel", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CANCEL_SET() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CANCEL_SET", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Einstellungen1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Einstellungen1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Entsperren() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Entsperren", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ExclamationLight() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ExclamationLight", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileClose1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FileClose1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileEdit1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FileEdit1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileNew1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FileNew1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileOpen5() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FileOpen5", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileSaveAs() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FileSaveAs", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Hexagon_MI_RGB_hires() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Hexagon_MI_RGB_hires", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HexLight() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HexLight", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Import1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Import1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Info1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Info1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Info2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Info2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LeisteFarben1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LeisteFarben1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NOT_SET() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NOT_SET", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PalletOff() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PalletOff", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PalletOn() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PalletOn", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Play() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Play", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Play1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Play1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Sperren() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Sperren", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property StepBack() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("StepBack", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Time() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Time", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Weiter() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Weiter", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property YES_SET() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("YES_SET", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _Stop() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_Stop", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
