Imports VelnoMex.Component
Namespace ImageResources
    
    Partial Friend Module wN8B5F6OGam15JdZoU
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property LiguQlV0V6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(4712), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property CDpuo5xnLv() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(4726), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property mRmuIaaApV() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(4746), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property kGsuM42blH() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(4768), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property Jj1u5WZQnD() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(4786), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property UO3uH0DehN() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(4802), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property dcQutuku1W() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(4852), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property IVeubhd2eM() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(4864), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property NxFuaNfgVj() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(4878), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property MjiukwaXqM() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(4902), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property esxuGTgbXl() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(4920), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property dk6uhoQO0B() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5012), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property qdaui95Qxf() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5106), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property ucJuP4pXgk() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5200), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property EyduJgBU3T() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5294), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property Edoul8LeC4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5362), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property a7muFIoISm() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5430), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property lUYuvEmXjt() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5444), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property wgnur65yT5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5466), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property m40upaSJPU() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5488), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property g5duq827j9() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5510), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property Avdu2icBMq() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5532), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property Hglu6RSq3F() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5554), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FqnuxuUVk4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5578), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property klOuZ3ibH8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5602), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property KPO1ws62xa() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5626), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property yPn1gIgFfN() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5650), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property IlO1DSwFPP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5662), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property G5E14jbrrP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5684), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property rKh11bkxkQ() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5698), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property dle18RRgxG() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5710), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property hZN1Qjohyy() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5730), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GoN1oLtKUv() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5798), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property E4B1IffLCX() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5810), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property SpC1MVIHl2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5832), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property vpN15S2hfK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5858), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property Vmr1HgAOgf() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5868), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property zOn1tPRf3x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5892), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property klx1bBbCwW() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5906), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property r3k1aSh0I0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5928), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property JEQ1k9rMwi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5950), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property RDx1G023na() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5972), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property Fb31hmVoyT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5994), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property KVa1i2YxmD() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6016), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property vnK1P2yHIb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6034), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property qKF1JWZZGl() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6050), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property AFo1lCM9sP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6078), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property u891FZnBdi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6112), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property hM11vIfcgC() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6148), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property W651r63XRg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6182), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property hhS1pwf9ZT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6190), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property dSi1qXZW1E() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6200), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property t8f127munb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6210), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property uqq167kBbT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6220), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
