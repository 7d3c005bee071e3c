Namespace My.Resources
    
    '''<summary>
    '''  厳密に型指定されたリソース クラスなどを検索するためのメソッドを持つ、
    '''  リソース参照用のクラス。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("USBdownload1.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  このリソース クラスを使用するすべての検索リソースに対し、
        '''  現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property DLtool() As String
            Get
                Return ResourceManager.GetString("DLtool", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Download_end_input_wait_mini に類似した型 System.Drawing.Bitmap のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Download_end_input_wait_mini() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Download_end_input_wait_mini", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Download_end_mini に類似した型 System.Drawing.Bitmap のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Download_end_mini() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Download_end_mini", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Download_writing に類似した型 System.Drawing.Bitmap のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Download_writing() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Download_writing", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Input_data_by_usb_mini に類似した型 System.Drawing.Bitmap のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Input_data_by_usb_mini() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Input_data_by_usb_mini", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_CANT_CONNECT() As String
            Get
                Return ResourceManager.GetString("MSG_CANT_CONNECT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_CONFIRM_MODE() As String
            Get
                Return ResourceManager.GetString("MSG_CONFIRM_MODE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ERR_AT_TRANSFER_END() As String
            Get
                Return ResourceManager.GetString("MSG_ERR_AT_TRANSFER_END", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ERR_CHECK_RESULT() As String
            Get
                Return ResourceManager.GetString("MSG_ERR_CHECK_RESULT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ERR_FILE_NOTFOUND() As String
            Get
                Return ResourceManager.GetString("MSG_ERR_FILE_NOTFOUND", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ERR_FROM_TARGET() As String
            Get
                Return ResourceManager.GetString("MSG_ERR_FROM_TARGET", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ERR_IN_TRANSFER_FILE() As String
            Get
                Return ResourceManager.GetString("MSG_ERR_IN_TRANSFER_FILE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_ERR_STOP_TRANSFER() As String
            Get
                Return ResourceManager.GetString("MSG_ERR_STOP_TRANSFER", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_INI_CANNOT_SAVED() As String
            Get
                Return ResourceManager.GetString("MSG_INI_CANNOT_SAVED", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_INI_NOT_FOUND() As String
            Get
                Return ResourceManager.GetString("MSG_INI_NOT_FOUND", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_INI_SAVED() As String
            Get
                Return ResourceManager.GetString("MSG_INI_SAVED", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_USBERR_INIT() As String
            Get
                Return ResourceManager.GetString("MSG_USBERR_INIT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MSG_USBERR_NOTFOUND() As String
            Get
                Return ResourceManager.GetString("MSG_USBERR_NOTFOUND", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MYNAME() As String
            Get
                Return ResourceManager.GetString("MYNAME", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Ph_3100_Fo_resize に類似した型 System.Drawing.Bitmap のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Ph_3100_Fo_resize() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Ph_3100_Fo_resize", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Ph_3100_Ft2_resize に類似した型 System.Drawing.Bitmap のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Ph_3100_Ft2_resize() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Ph_3100_Ft2_resize", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property REVISION_UPDATE() As String
            Get
                Return ResourceManager.GetString("REVISION_UPDATE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property S_ROM() As String
            Get
                Return ResourceManager.GetString("S_ROM", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ST_CHECK_DOWNLOAD_RESULT() As String
            Get
                Return ResourceManager.GetString("ST_CHECK_DOWNLOAD_RESULT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ST_ERR_IN_TRANSFER_FILE() As String
            Get
                Return ResourceManager.GetString("ST_ERR_IN_TRANSFER_FILE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ST_FILE_IN_TRANSFER() As String
            Get
                Return ResourceManager.GetString("ST_FILE_IN_TRANSFER", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ST_REQUEST_DOWNLOAD() As String
            Get
                Return ResourceManager.GetString("ST_REQUEST_DOWNLOAD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ST_RESULT_NG() As String
            Get
                Return ResourceManager.GetString("ST_RESULT_NG", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ST_RESULT_OK() As String
            Get
                Return ResourceManager.GetString("ST_RESULT_OK", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ST_TERMINATE_TRANSFER_MESSAGE() As String
            Get
                Return ResourceManager.GetString("ST_TERMINATE_TRANSFER_MESSAGE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property UNIT_HOUR() As String
            Get
                Return ResourceManager.GetString("UNIT_HOUR", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property UNIT_MIN() As String
            Get
                Return ResourceManager.GetString("UNIT_MIN", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property UNIT_SEC() As String
            Get
                Return ResourceManager.GetString("UNIT_SEC", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  usbdownmodetop_mini に類似した型 System.Drawing.Bitmap のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property usbdownmodetop_mini() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("usbdownmodetop_mini", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
