Imports VelnoMex.Component
Namespace ImageResources
    
    Partial Friend Module wN8B5F6OGam15JdZoU
        
        Private XQgQUNdgtc As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property LiguQlV0V6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(4712), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property CDpuo5xnLv() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(4726), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property mRmuIaaApV() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(4746), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property kGsuM42blH() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(4768), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property Jj1u5WZQnD() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(4786), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property UO3uH0DehN() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(4802), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property dcQutuku1W() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(4852), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property IVeubhd2eM() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(4864), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property NxFuaNfgVj() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(4878), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property MjiukwaXqM() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(4902), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property esxuGTgbXl() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(4920), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property dk6uhoQO0B() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5012), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property qdaui95Qxf() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5106), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property ucJuP4pXgk() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5200), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property EyduJgBU3T() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5294), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property Edoul8LeC4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5362), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property a7muFIoISm() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5430), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property lUYuvEmXjt() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5444), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property wgnur65yT5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5466), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property m40upaSJPU() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5488), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property g5duq827j9() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5510), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property Avdu2icBMq() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5532), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property Hglu6RSq3F() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5554), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property FqnuxuUVk4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5578), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property klOuZ3ibH8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5602), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property KPO1ws62xa() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5626), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property yPn1gIgFfN() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5650), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property IlO1DSwFPP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5662), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property G5E14jbrrP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5684), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property rKh11bkxkQ() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5698), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property dle18RRgxG() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5710), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property hZN1Qjohyy() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5730), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property GoN1oLtKUv() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5798), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property E4B1IffLCX() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5810), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property SpC1MVIHl2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5832), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property vpN15S2hfK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5858), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property Vmr1HgAOgf() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5868), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property zOn1tPRf3x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5892), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property klx1bBbCwW() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5906), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property r3k1aSh0I0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5928), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property JEQ1k9rMwi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5950), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property RDx1G023na() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5972), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property Fb31hmVoyT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(5994), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property KVa1i2YxmD() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6016), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property vnK1P2yHIb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6034), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property qKF1JWZZGl() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6050), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property AFo1lCM9sP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6078), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property u891FZnBdi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6112), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property hM11vIfcgC() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6148), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property W651r63XRg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6182), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property hhS1pwf9ZT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6190), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property dSi1qXZW1E() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6200), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property t8f127munb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6210), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的本地化资源。
        '''</summary>
        Friend ReadOnly Property uqq167kBbT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(6220), XQgQUNdgtc)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
