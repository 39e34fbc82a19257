Namespace My.Resources

    ' The program's resources (Resources.resx beside this file): strings, and blank placeholder images where the art is missing.
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("LDAPSync.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Private Function Img(name As String) As Global.System.Drawing.Bitmap
            Return CType(ResourceManager.GetObject(name), Global.System.Drawing.Bitmap)
        End Function

        Friend ReadOnly Property CancelledByUser() As String
            Get
                Return ResourceManager.GetString("CancelledByUser")
            End Get
        End Property

        Friend ReadOnly Property SkippingSychronizationBecauseOfEmptyResultingAttributeValue() As String
            Get
                Return ResourceManager.GetString("SkippingSychronizationBecauseOfEmptyResultingAttributeValue")
            End Get
        End Property

        Friend ReadOnly Property mappingVBScriptReturnTemplate() As String
            Get
                Return ResourceManager.GetString("mappingVBScriptReturnTemplate")
            End Get
        End Property

        Friend ReadOnly Property mappingVBScriptReturnTemplateShort() As String
            Get
                Return ResourceManager.GetString("mappingVBScriptReturnTemplateShort")
            End Get
        End Property

        Friend ReadOnly Property String1() As String
            Get
                Return ResourceManager.GetString("String1")
            End Get
        End Property

        Friend ReadOnly Property String2() As String
            Get
                Return ResourceManager.GetString("String2")
            End Get
        End Property

        Friend ReadOnly Property String3() As String
            Get
                Return ResourceManager.GetString("String3")
            End Get
        End Property

        Friend ReadOnly Property String5() As String
            Get
                Return ResourceManager.GetString("String5")
            End Get
        End Property

        Friend ReadOnly Property String6() As String
            Get
                Return ResourceManager.GetString("String6")
            End Get
        End Property

        Friend ReadOnly Property String7() As String
            Get
                Return ResourceManager.GetString("String7")
            End Get
        End Property

        Friend ReadOnly Property String8() As String
            Get
                Return ResourceManager.GetString("String8")
            End Get
        End Property

        Friend ReadOnly Property String9() As String
            Get
                Return ResourceManager.GetString("String9")
            End Get
        End Property

        Friend ReadOnly Property String10() As String
            Get
                Return ResourceManager.GetString("String10")
            End Get
        End Property

        Friend ReadOnly Property String14() As String
            Get
                Return ResourceManager.GetString("String14")
            End Get
        End Property

        Friend ReadOnly Property String15() As String
            Get
                Return ResourceManager.GetString("String15")
            End Get
        End Property

        Friend ReadOnly Property String17() As String
            Get
                Return ResourceManager.GetString("String17")
            End Get
        End Property

        Friend ReadOnly Property DestinationConnection() As Global.System.Drawing.Bitmap
            Get
                Return Img("DestinationConnection")
            End Get
        End Property

        Friend ReadOnly Property Image01() As Global.System.Drawing.Bitmap
            Get
                Return Img("Image01")
            End Get
        End Property

        Friend ReadOnly Property Image02() As Global.System.Drawing.Bitmap
            Get
                Return Img("Image02")
            End Get
        End Property

        Friend ReadOnly Property Image03() As Global.System.Drawing.Bitmap
            Get
                Return Img("Image03")
            End Get
        End Property

        Friend ReadOnly Property Image04() As Global.System.Drawing.Bitmap
            Get
                Return Img("Image04")
            End Get
        End Property

        Friend ReadOnly Property Image05() As Global.System.Drawing.Bitmap
            Get
                Return Img("Image05")
            End Get
        End Property

        Friend ReadOnly Property Image06() As Global.System.Drawing.Bitmap
            Get
                Return Img("Image06")
            End Get
        End Property

        Friend ReadOnly Property Image07() As Global.System.Drawing.Bitmap
            Get
                Return Img("Image07")
            End Get
        End Property

        Friend ReadOnly Property Image08() As Global.System.Drawing.Bitmap
            Get
                Return Img("Image08")
            End Get
        End Property

        Friend ReadOnly Property Image09() As Global.System.Drawing.Bitmap
            Get
                Return Img("Image09")
            End Get
        End Property

        Friend ReadOnly Property Image10() As Global.System.Drawing.Bitmap
            Get
                Return Img("Image10")
            End Get
        End Property

        Friend ReadOnly Property Image11() As Global.System.Drawing.Bitmap
            Get
                Return Img("Image11")
            End Get
        End Property

        Friend ReadOnly Property Image12() As Global.System.Drawing.Bitmap
            Get
                Return Img("Image12")
            End Get
        End Property

        Friend ReadOnly Property Image13() As Global.System.Drawing.Bitmap
            Get
                Return Img("Image13")
            End Get
        End Property

        Friend ReadOnly Property Image14() As Global.System.Drawing.Bitmap
            Get
                Return Img("Image14")
            End Get
        End Property

        Friend ReadOnly Property Image15() As Global.System.Drawing.Bitmap
            Get
                Return Img("Image15")
            End Get
        End Property

        Friend ReadOnly Property Image16() As Global.System.Drawing.Bitmap
            Get
                Return Img("Image16")
            End Get
        End Property

        Friend ReadOnly Property Image17() As Global.System.Drawing.Bitmap
            Get
                Return Img("Image17")
            End Get
        End Property

        Friend ReadOnly Property Image18() As Global.System.Drawing.Bitmap
            Get
                Return Img("Image18")
            End Get
        End Property

        Friend ReadOnly Property SOLVERIXAppletGeneral_Config() As Global.System.Drawing.Bitmap
            Get
                Return Img("SOLVERIXAppletGeneral_Config")
            End Get
        End Property

        Friend ReadOnly Property SOLVERIXPanelCounters_line_chart_16() As Global.System.Drawing.Bitmap
            Get
                Return Img("SOLVERIXPanelCounters_line_chart_16")
            End Get
        End Property

        Friend ReadOnly Property SOLVERIXPanelOnlyPropGrid_properties() As Global.System.Drawing.Bitmap
            Get
                Return Img("SOLVERIXPanelOnlyPropGrid_properties")
            End Get
        End Property

        Friend ReadOnly Property SourceConnection() As Global.System.Drawing.Bitmap
            Get
                Return Img("SourceConnection")
            End Get
        End Property

        Friend ReadOnly Property _1downarrow() As Global.System.Drawing.Bitmap
            Get
                Return Img("_1downarrow")
            End Get
        End Property

        Friend ReadOnly Property _1uparrow() As Global.System.Drawing.Bitmap
            Get
                Return Img("_1uparrow")
            End Get
        End Property

        Friend ReadOnly Property close_b_32() As Global.System.Drawing.Bitmap
            Get
                Return Img("close_b_32")
            End Get
        End Property

        Friend ReadOnly Property diskette_48() As Global.System.Drawing.Bitmap
            Get
                Return Img("diskette_48")
            End Get
        End Property

        Friend ReadOnly Property document() As Global.System.Drawing.Bitmap
            Get
                Return Img("document")
            End Get
        End Property

        Friend ReadOnly Property entity_relation_ok_48() As Global.System.Drawing.Bitmap
            Get
                Return Img("entity_relation_ok_48")
            End Get
        End Property

        Friend ReadOnly Property entity_relation_refresh_48() As Global.System.Drawing.Bitmap
            Get
                Return Img("entity_relation_refresh_48")
            End Get
        End Property

        Friend ReadOnly Property exitbutton() As Global.System.Drawing.Bitmap
            Get
                Return Img("exitbutton")
            End Get
        End Property

        Friend ReadOnly Property files_48() As Global.System.Drawing.Bitmap
            Get
                Return Img("files_48")
            End Get
        End Property

        Friend ReadOnly Property help_16() As Global.System.Drawing.Bitmap
            Get
                Return Img("help_16")
            End Get
        End Property

        Friend ReadOnly Property last_32() As Global.System.Drawing.Bitmap
            Get
                Return Img("last_32")
            End Get
        End Property

        Friend ReadOnly Property ldapsync32() As Global.System.Drawing.Bitmap
            Get
                Return Img("ldapsync32")
            End Get
        End Property

        Friend ReadOnly Property merge_cells_32() As Global.System.Drawing.Bitmap
            Get
                Return Img("merge_cells_32")
            End Get
        End Property

        Friend ReadOnly Property misc() As Global.System.Drawing.Bitmap
            Get
                Return Img("misc")
            End Get
        End Property

        Friend ReadOnly Property osi_model_32() As Global.System.Drawing.Bitmap
            Get
                Return Img("osi_model_32")
            End Get
        End Property

        Friend ReadOnly Property play_32() As Global.System.Drawing.Bitmap
            Get
                Return Img("play_32")
            End Get
        End Property

        Friend ReadOnly Property printer_zoom_48() As Global.System.Drawing.Bitmap
            Get
                Return Img("printer_zoom_48")
            End Get
        End Property

        Friend ReadOnly Property relation_add_48() As Global.System.Drawing.Bitmap
            Get
                Return Img("relation_add_48")
            End Get
        End Property

        Friend ReadOnly Property relation_delete_48() As Global.System.Drawing.Bitmap
            Get
                Return Img("relation_delete_48")
            End Get
        End Property

        Friend ReadOnly Property relation_ok_48() As Global.System.Drawing.Bitmap
            Get
                Return Img("relation_ok_48")
            End Get
        End Property

        Friend ReadOnly Property relation_refresh_48() As Global.System.Drawing.Bitmap
            Get
                Return Img("relation_refresh_48")
            End Get
        End Property

        Friend ReadOnly Property relation_save_48() As Global.System.Drawing.Bitmap
            Get
                Return Img("relation_save_48")
            End Get
        End Property

        Friend ReadOnly Property relation_up_48() As Global.System.Drawing.Bitmap
            Get
                Return Img("relation_up_48")
            End Get
        End Property

        Friend ReadOnly Property split_cells_32() As Global.System.Drawing.Bitmap
            Get
                Return Img("split_cells_32")
            End Get
        End Property

    End Module
End Namespace
