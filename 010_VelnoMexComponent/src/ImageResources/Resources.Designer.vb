Option Strict On
Option Explicit On

Imports VelnoMex.Component
Namespace ImageResources

    Friend Partial Module Resources

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property _1_frame_ndash_left_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("1-frame_ndash_left_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property _1_frame_ndash_right_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("1-frame_ndash_right_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property _2_sbml_up_ndash_org_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("2-sbml_up_ndash_org_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property _3_exlp_open_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("3-exlp_open_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property _4_copy_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("4-copy_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property _5_copy_03_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("5-copy_03_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property _6_check_ok_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("6-check_ok_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property _7_ruby_edit_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("7-ruby_edit_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property _8_look_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("8-look_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property _9_money_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("9-money_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property add_green_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("add_green_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property add_r_f_rm_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("add_r_f_rm_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property bao_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bao_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property bg_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bg_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property cell_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cell_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property cell_fx_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cell_fx_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property center_f_sour_sourcetype_rm15_6_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("center_f_sour_sourcetype_rm15_6_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property center_f_sour_sourcetype_rm15_top_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("center_f_sour_sourcetype_rm15_top_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property center_f_some_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("center_f_some_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property delete_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("delete_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property deltail_green_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("deltail_green_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property doc_182_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("doc_182_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property download_pdf_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("download_pdf_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property dui_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dui_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property dw_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dw_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property edit_delete_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("edit_delete_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property edit_delete_green_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("edit_delete_green_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property edit_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("edit_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property edit_green_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("edit_green_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property email_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("email_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property excil_to_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("excil_to_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property examine_green_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("examine_green_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property image_product_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("image_product_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property img_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property is_must_fill_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("is_must_fill_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property must_27_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("must_27_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property new_copy_green_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("new_copy_green_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property new_green_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("new_green_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property org_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("org_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property package_level_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("package_level_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property pass_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pass_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property pdf_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pdf_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property place_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("place_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property project_products_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("project_products_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property proof_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("proof_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property reject_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("reject_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property remote_login_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("remote_login_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property right_72x36() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("right_72x36", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property rj_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rj_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property rj_green_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rj_green_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property sbml_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sbml_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property sbmlgreen_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sbmlgreen_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property score_hight_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("score_hight_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  返回 System.Drawing.Bitmap 类型的本地化资源。
        '</summary>
        Friend ReadOnly Property search_18_18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("search_18_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
