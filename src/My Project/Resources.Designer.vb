Namespace My.Resources

    ''' <summary>
    ''' 画像リソース（Resources.resx）
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Teimen.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property AutoNC() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AutoNC", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property KEY11() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("KEY11", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property KEY22() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("KEY22", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NCsoft_for_Machineshop() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NCsoft_for_Machineshop", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ObdeNo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ObdeNo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SideCut1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SideCut1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SideCut2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SideCut2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Teimen() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Teimen", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TeimenC() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TeimenC", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TeimenCV() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TeimenCV", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TeimenV() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TeimenV", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property U_Slot1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("U_Slot1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property U_SlotL1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("U_SlotL1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property U_SlotV() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("U_SlotV", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UmizoC1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("UmizoC1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UmizoC2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("UmizoC2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UmizoCV() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("UmizoCV", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Uzumaki() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Uzumaki", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UzumakiC() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("UzumakiC", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UzumakiCV() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("UzumakiCV", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UzumakiV() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("UzumakiV", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 現場で使う() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("現場で使う", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
