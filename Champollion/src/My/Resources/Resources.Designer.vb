Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Public Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Champollion.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Public ReadOnly Property apiSettings() As String
            Get
                Return ResourceManager.GetString("apiSettings", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property blu_Splash_256() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("blu_Splash_256", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property blu_title_2_0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("blu_title_2_0", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ChpColors() As String
            Get
                Return ResourceManager.GetString("ChpColors", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property chpNuances() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("chpNuances", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property cryptedFtpLog() As String
            Get
                Return ResourceManager.GetString("cryptedFtpLog", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property cryptedFtpPass() As String
            Get
                Return ResourceManager.GetString("cryptedFtpPass", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property cryptedHiddenKey1() As String
            Get
                Return ResourceManager.GetString("cryptedHiddenKey1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property cryptedHiddenKey2() As String
            Get
                Return ResourceManager.GetString("cryptedHiddenKey2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property cryptedHiddenKey3() As String
            Get
                Return ResourceManager.GetString("cryptedHiddenKey3", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property cryptedHiddenKey4() As String
            Get
                Return ResourceManager.GetString("cryptedHiddenKey4", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property cryptedLicenceServerAddress() As String
            Get
                Return ResourceManager.GetString("cryptedLicenceServerAddress", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property cryptedLicenceServerPassword() As String
            Get
                Return ResourceManager.GetString("cryptedLicenceServerPassword", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property cryptedLicenceServerSmtp() As String
            Get
                Return ResourceManager.GetString("cryptedLicenceServerSmtp", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property cryptedLicenceServerUser() As String
            Get
                Return ResourceManager.GetString("cryptedLicenceServerUser", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Flag_FR() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Flag_FR", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property flag_UK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_UK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Flag_US() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Flag_US", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_arrow_down_green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_arrow_down_green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_arrow_left_green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_arrow_left_green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_arrow_right_green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_arrow_right_green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_arrow_up_green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_arrow_up_green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_batchStart() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_batchStart", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_blank() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_blank", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_CaptureAndProcess() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_CaptureAndProcess", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_dictionnary() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_dictionnary", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_dictionnaryAdd() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_dictionnaryAdd", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_dictionnaryCopy() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_dictionnaryCopy", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_DictionnaryDelete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_DictionnaryDelete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_DictionnarySave() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_DictionnarySave", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_DictionnaryUpload() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_DictionnaryUpload", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_disk_blue() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_disk_blue", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_document_add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_document_add", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_document_exchange() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_document_exchange", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_document_info() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_document_info", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_document_new() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_document_new", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_document_out() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_document_out", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_documentOut() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_documentOut", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_earth_add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_earth_add", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_earth_delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_earth_delete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_earth_find() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_earth_find", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_earth_preferences() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_earth_preferences", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_earth_refresh() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_earth_refresh", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_element() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_element", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_element_add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_element_add", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_element_copy() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_element_copy", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_element_delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_element_delete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_element_new_after() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_element_new_after", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_element_next() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_element_next", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_element_ok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_element_ok", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_element_previous() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_element_previous", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_element_refresh() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_element_refresh", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_element_view() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_element_view", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_elements2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_elements2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_eula() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_eula", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_filemanager() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_filemanager", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_fileseek() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_fileseek", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_fit_to_size() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_fit_to_size", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_folder_out() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_folder_out", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_folder_refresh() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_folder_refresh", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_folder_view() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_folder_view", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_font() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_font", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_geometry_cancel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_geometry_cancel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_geometryHsymetry() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_geometryHsymetry", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_geometryQuadrilateral() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_geometryQuadrilateral", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_geometryRotate180() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_geometryRotate180", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_geometryRotateLeft() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_geometryRotateLeft", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_geometryRotateRight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_geometryRotateRight", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_geometryVsymetry() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_geometryVsymetry", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_graphPick() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_graphPick", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_Help() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_Help", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_highlight_blue() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_highlight_blue", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_highlight_cyan() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_highlight_cyan", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_highlight_deepgreen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_highlight_deepgreen", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_highlight_lightgreen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_highlight_lightgreen", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_highlight_orange() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_highlight_orange", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_highlight_pink() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_highlight_pink", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_highlight_red() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_highlight_red", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_highlight_yellow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_highlight_yellow", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_image() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_image", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_image_add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_image_add", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_image_assemble() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_image_assemble", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_image_batch() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_image_batch", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_image_pickzone() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_image_pickzone", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_image_preview() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_image_preview", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_image_recycle() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_image_recycle", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_image_zoomglass() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_image_zoomglass", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_ImageInsert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_ImageInsert", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_inkAdd() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_inkAdd", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_inkAddMedium() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_inkAddMedium", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_inkAddWide() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_inkAddWide", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_inkerase() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_inkerase", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_inkerase1Point() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_inkerase1Point", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_inkerase2Points() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_inkerase2Points", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_inkerase3Points() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_inkerase3Points", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_InkEraseAll() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_InkEraseAll", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_inkFade1Point() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_inkFade1Point", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_inkFade2Points() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_inkFade2Points", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_inkFade3Points() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_inkFade3Points", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_inkRedo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_inkRedo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_inkRefillMedium() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_inkRefillMedium", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_inkRefillThin() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_inkRefillThin", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_inkRefillWide() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_inkRefillWide", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_inkReframe() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_inkReframe", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_inkReset() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_inkReset", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_InkTrajectory() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_InkTrajectory", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_inkUndo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_inkUndo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_interactivity() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_interactivity", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_language() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_language", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_language_add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_language_add", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_language_cancel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_language_cancel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_language_compare() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_language_compare", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_language_copy() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_language_copy", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_language_delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_language_delete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_language_ok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_language_ok", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_language_restore() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_language_restore", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_language_search() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_language_search", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_layout_center() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_layout_center", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_letter_black() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_letter_black", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_letter_blue() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_letter_blue", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_letter_green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_letter_green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_letter_grey() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_letter_grey", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_letter_red() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_letter_red", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_lightbulb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_lightbulb", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_lightbulb_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_lightbulb_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_anchorstyle() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_anchorstyle", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_blue() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_blue", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_centerlabel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_centerlabel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_colors_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_colors_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_dashed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_dashed", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_dotted() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_dotted", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_frametypeselect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_frametypeselect", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_fullframe() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_fullframe", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_grey() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_grey", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_halfframe() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_halfframe", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_labellength() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_labellength", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_labellong() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_labellong", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_labelmedium() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_labelmedium", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_labelshort() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_labelshort", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_leftlabel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_leftlabel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_noanchor() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_noanchor", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_noframe() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_noframe", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_positionlabel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_positionlabel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_red() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_red", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_rightlabel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_rightlabel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_roundanchor() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_roundanchor", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_squareanchor() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_squareanchor", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_style() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_style", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_width_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_width_1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_width_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_width_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_width_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_width_3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_line_width_select() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_line_width_select", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_linecount() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_linecount", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_LineWidthCustom() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_LineWidthCustom", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_list_export() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_list_export", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_lock() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_lock", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_lock_delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_lock_delete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_lock_ok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_lock_ok", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_lock_open() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_lock_open", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_lock_view() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_lock_view", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_nav_plain_red() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_nav_plain_red", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_naviagte_right2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_naviagte_right2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_navigate_beginning() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_navigate_beginning", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_navigate_end() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_navigate_end", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_navigate_left() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_navigate_left", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_navigate_left2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_navigate_left2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_navigate_right() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_navigate_right", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_next_settings() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_next_settings", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_noPageBreakAuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_noPageBreakAuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_OffsetAll() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_OffsetAll", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_OffsetClearAll() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_OffsetClearAll", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_OpenTextAndImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_OpenTextAndImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_page_break() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_page_break", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_page_setup() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_page_setup", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_palette() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_palette", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_palette_text() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_palette_text", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_palette2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_palette2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_pdfadd() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_pdfadd", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_pdfbatchremove() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_pdfbatchremove", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_PDFDocument() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_PDFDocument", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_pdfimport() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_pdfimport", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_pdfremove() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_pdfremove", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_PDFSheets() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_PDFSheets", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_pens() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_pens", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_pict_compare() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_pict_compare", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_preview_1x1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_preview_1x1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_preview_1x2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_preview_1x2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_preview_2x1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_preview_2x1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_preview_2x2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_preview_2x2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_previous_settings() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_previous_settings", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_printer() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_printer", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_quicknote() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_quicknote", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_save_as() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_save_as", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_ScreenCapture() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_ScreenCapture", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_ScreenCaptureMulti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_ScreenCaptureMulti", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_ScreenFull() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_ScreenFull", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_ScreenZone() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_ScreenZone", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_ScreenZoneCancel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_ScreenZoneCancel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_ScreenZoneOK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_ScreenZoneOK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_scroll_view() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_scroll_view", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_ScrollLock() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_ScrollLock", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_ScrollUnlock() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_ScrollUnlock", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_select() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_select", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_selection() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_selection", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_settingDelete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_settingDelete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_settingRename() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_settingRename", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_settings_lock() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_settings_lock", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_settings_manage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_settings_manage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_settings_unlock() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_settings_unlock", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_sort_descending() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_sort_descending", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_sort_down() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_sort_down", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_sort_down_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_sort_down_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_sort_down_16x161() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_sort_down_16x161", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property grp_sort_up() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_sort_up", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_sort_up_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_sort_up_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_sort_up_16x161() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_sort_up_16x161", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property grp_text_align_center() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_text_align_center", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_text_align_left() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_text_align_left", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_text_align_right() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_text_align_right", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_text_bold() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_text_bold", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_text_exponent() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_text_exponent", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_text_find() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_text_find", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_text_index() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_text_index", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_text_italics() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_text_italics", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_text_list() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_text_list", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_text_lock() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_text_lock", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_text_rich_colored() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_text_rich_colored", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_text_strike() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_text_strike", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_text_underlined() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_text_underlined", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_textimage_add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_textimage_add", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_textimage_delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_textimage_delete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_textimage_export() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_textimage_export", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_textimage_view() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_textimage_view", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_textimageunlink() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_textimageunlink", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_textnext() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_textnext", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_textprevious() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_textprevious", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_toggle() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_toggle", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_unselect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_unselect", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_user1_add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_user1_add", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_user1_delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_user1_delete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_user1_preferences() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_user1_preferences", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_user1_refresh() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_user1_refresh", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_user1_view() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_user1_view", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_user4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_user4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_websearch() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_websearch", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_window() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_window", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_window_split_hor() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_window_split_hor", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_window_split_ver() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_window_split_ver", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property grp_wrench() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grp_wrench", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property icn16_jpgImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icn16_jpgImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property icn16_pdfDocument() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icn16_pdfDocument", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property mapTemplate() As String
            Get
                Return ResourceManager.GetString("mapTemplate", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property menu_FR() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("menu_FR", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property menu_GB() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("menu_GB", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property serializedNeutralSettings() As String
            Get
                Return ResourceManager.GetString("serializedNeutralSettings", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property SplashScreen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SplashScreen", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SplashScreen_Beta() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SplashScreen_Beta", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property std_chromaScale() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("std_chromaScale", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property std_chromaScaleBW() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("std_chromaScaleBW", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property std_cursor_image() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("std_cursor_image", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property std_greyScale() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("std_greyScale", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property std_HeatScale() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("std_HeatScale", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property std_IconsSet_Graphic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("std_IconsSet_Graphic", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property std_IconsSet_GraphicSmall() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("std_IconsSet_GraphicSmall", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property std_RGBScale() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("std_RGBScale", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property std_RGBSCaleBW() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("std_RGBSCaleBW", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property std_skin() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("std_skin", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property std_title_20() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("std_title_20", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property std_Warning() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("std_Warning", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property std_Warning_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("std_Warning_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property urlSettings() As String
            Get
                Return ResourceManager.GetString("urlSettings", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
