Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DotNetSupp.Resources", GetType(Resources).Assembly)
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
        
        Public ReadOnly Property ACCEPT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ACCEPT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ACCEPT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ACCEPT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ACTUAL_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ACTUAL_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ACTUAL_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ACTUAL_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ADD_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ADD_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ADD_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ADD_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ALICEN_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ALICEN_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ALICEN_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ALICEN_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ALILFT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ALILFT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ALILFT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ALILFT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ALIRGT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ALIRGT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ALIRGT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ALIRGT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property APPLY_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("APPLY_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property APPLY_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("APPLY_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ARROWDN_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ARROWDN_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ARROWDN_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ARROWDN_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ARROWLT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ARROWLT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ARROWLT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ARROWLT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ARROWRT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ARROWRT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ARROWRT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ARROWRT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ARROWUP_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ARROWUP_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ARROWUP_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ARROWUP_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ATTACH_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ATTACH_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ATTACH_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ATTACH_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ATTRIB_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ATTRIB_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ATTRIB_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ATTRIB_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property AUDIOF_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AUDIOF_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property AUDIOF_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AUDIOF_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property AUDIT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AUDIT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property AUDIT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AUDIT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property BACKUP_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BACKUP_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property BACKUP_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BACKUP_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property BACKWARD_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BACKWARD_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property BACKWARD_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BACKWARD_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property BIND_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BIND_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property BIND_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BIND_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property BLOCK1_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BLOCK1_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property BLOCK1_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BLOCK1_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property BLOCK2_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BLOCK2_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property BLOCK2_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BLOCK2_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property BROWSER_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BROWSER_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property BROWSER_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BROWSER_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property BULLETS_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BULLETS_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property BULLETS_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BULLETS_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CAD_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CAD_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CAD_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CAD_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CADDWG_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CADDWG_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CADDWG_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CADDWG_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CADXREF_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CADXREF_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CADXREF_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CADXREF_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CADXREFS_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CADXREFS_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CADXREFS_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CADXREFS_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CANCEL_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CANCEL_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CANCEL_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CANCEL_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CHART_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CHART_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CHART_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CHART_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CHECK_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CHECK_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CHECK_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CHECK_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CHECK0_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CHECK0_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CHECK0_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CHECK0_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CHECK1_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CHECK1_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CHECK1_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CHECK1_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CHECK2_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CHECK2_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CHECK2_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CHECK2_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CHECK3_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CHECK3_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CHECK3_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CHECK3_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CHECK4_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CHECK4_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CHECK4_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CHECK4_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CIRCLE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CIRCLE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CIRCLE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CIRCLE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CLEAN_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CLEAN_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CLEAN_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CLEAN_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COG_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COG_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COG_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COG_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLADD_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLADD_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLADD_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLADD_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLADDLFT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLADDLFT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLADDLFT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLADDLFT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLADDRGT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLADDRGT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLADDRGT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLADDRGT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLDELLFT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLDELLFT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLDELLFT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLDELLFT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLDELMID_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLDELMID_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLDELMID_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLDELMID_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLDELRGT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLDELRGT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLDELRGT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLDELRGT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLINSMID_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLINSMID_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLINSMID_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLINSMID_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLONE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLONE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLONE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLONE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLOR_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLOR_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLOR_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLOR_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLORDIA_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLORDIA_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLORDIA_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLORDIA_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLTWO_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLTWO_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLTWO_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLTWO_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLUMNS_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLUMNS_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COLUMNS_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COLUMNS_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COPY_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COPY_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property COPY_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("COPY_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CURRENT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CURRENT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CURRENT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CURRENT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CURVEPI_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CURVEPI_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CURVEPI_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CURVEPI_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CUT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CUT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CUT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CUT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property DATA_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DATA_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property DATA_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DATA_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property DECIMAL_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DECIMAL_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property DECIMAL_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DECIMAL_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property DELETE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DELETE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property DELETE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DELETE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property DOWNLOAD_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DOWNLOAD_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property DOWNLOAD_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DOWNLOAD_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property DRAWORD_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DRAWORD_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property DRAWORD_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DRAWORD_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property DsDbsJetExe() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("DsDbsJetExe", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Public ReadOnly Property ETCETERA_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ETCETERA_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ETCETERA_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ETCETERA_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property EXCEL_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EXCEL_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property EXCEL_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EXCEL_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property EXPORT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EXPORT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property EXPORT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EXPORT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property EXTCEN_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EXTCEN_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property EXTCEN_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EXTCEN_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property EXTENTS_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EXTENTS_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property EXTENTS_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EXTENTS_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property EYE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EYE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property EYE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EYE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FILEEXP_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FILEEXP_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FILEEXP_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FILEEXP_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FILEIMP_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FILEIMP_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FILEIMP_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FILEIMP_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FILTER_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FILTER_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FILTER_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FILTER_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FIND_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FIND_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FIND_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FIND_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FIRST_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FIRST_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FIRST_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FIRST_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FNTBLD_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FNTBLD_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FNTBLD_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FNTBLD_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FNTITA_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FNTITA_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FNTITA_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FNTITA_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FNTUND_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FNTUND_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FNTUND_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FNTUND_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FOLADD_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FOLADD_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FOLADD_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FOLADD_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FOLOPEN_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FOLOPEN_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FOLOPEN_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FOLOPEN_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FONT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FONT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FOREWARD_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FOREWARD_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FOREWARD_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FOREWARD_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FORM_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FORM_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FORM_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FORM_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property GLOBE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GLOBE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property GLOBE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GLOBE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property GRAPH_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GRAPH_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property GRAPH_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GRAPH_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property GRID_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GRID_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property GRID_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GRID_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property GRIDFAST_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GRIDFAST_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property GRIDFAST_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GRIDFAST_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property GROUP_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GROUP_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property GROUP_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GROUP_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property GUID_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GUID_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property GUID_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GUID_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property HEIGHT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HEIGHT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property HEIGHT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HEIGHT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property HELP_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HELP_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property HELP_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HELP_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property HILITE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HILITE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property HILITE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HILITE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property HYPER_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HYPER_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property HYPER_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HYPER_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property IMAGE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IMAGE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property IMAGE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IMAGE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property IMAGETRN_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IMAGETRN_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property IMAGETRN_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IMAGETRN_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property IMPORT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IMPORT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property IMPORT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IMPORT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property INDENT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("INDENT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property INDENT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("INDENT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property INFO_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("INFO_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property INFO_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("INFO_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property INSPECT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("INSPECT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property INSPECT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("INSPECT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property INSTEXT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("INSTEXT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property INSTEXT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("INSTEXT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property KMLFILE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("KMLFILE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property KMLFILE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("KMLFILE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property LAST_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LAST_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property LAST_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LAST_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property LAYERS_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LAYERS_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property LAYERS_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LAYERS_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property LIMITS_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LIMITS_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property LIMITS_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LIMITS_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property LINES_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LINES_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property LINES_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LINES_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property LINK_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LINK_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property LINK_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LINK_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property LOCKED_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LOCKED_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property LOCKED_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LOCKED_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property MARK_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MARK_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property MARK_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MARK_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property MERGE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MERGE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property MERGE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MERGE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property MINUS_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MINUS_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property MINUS_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MINUS_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property MOUSE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MOUSE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property MOUSE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MOUSE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property NEW_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NEW_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property NEW_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NEW_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property NEXT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NEXT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property NEXT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NEXT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property NUMBER_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NUMBER_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property NUMBER_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NUMBER_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property OPEN_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OPEN_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property OPEN_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OPEN_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property OUTDENT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OUTDENT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property OUTDENT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OUTDENT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PAGELAND_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PAGELAND_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PAGELAND_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PAGELAND_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PAGEONE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PAGEONE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PAGEONE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PAGEONE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PAGEPORT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PAGEPORT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PAGEPORT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PAGEPORT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PAGESEL_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PAGESEL_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PAGESEL_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PAGESEL_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PAGETWO_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PAGETWO_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PAGETWO_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PAGETWO_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PAINT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PAINT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PAINT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PAINT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PASTE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PASTE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PASTE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PASTE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PAUSE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PAUSE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PAUSE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PAUSE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PICKALL_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PICKALL_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PICKALL_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PICKALL_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PICKHOL_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PICKHOL_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PICKHOL_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PICKHOL_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PICKOBJ_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PICKOBJ_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PICKOBJ_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PICKOBJ_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PICKPNT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PICKPNT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PICKPNT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PICKPNT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PLAY_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PLAY_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PLAY_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PLAY_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PLUS_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PLUS_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PLUS_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PLUS_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property POINT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("POINT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property POINT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("POINT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property POLYLOOP_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("POLYLOOP_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property POLYLOOP_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("POLYLOOP_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property POLYOPEN_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("POLYOPEN_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property POLYOPEN_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("POLYOPEN_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property POWER_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("POWER_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property POWER_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("POWER_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PREV_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PREV_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PREV_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PREV_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PREVIEW_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PREVIEW_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PREVIEW_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PREVIEW_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PRINT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PRINT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PRINT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PRINT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PRINTPDF_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PRINTPDF_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PRINTPDF_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PRINTPDF_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PROP_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PROP_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PROP_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PROP_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property RECTANG_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RECTANG_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property RECTANG_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RECTANG_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property RECTDASH_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RECTDASH_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property RECTDASH_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RECTDASH_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property REDO_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REDO_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property REDO_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REDO_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property REFATTACH_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REFATTACH_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property REFATTACH_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REFATTACH_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property REFBIND_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REFBIND_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property REFBIND_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REFBIND_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property REFDETACH_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REFDETACH_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property REFDETACH_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REFDETACH_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property REFEDIT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REFEDIT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property REFEDIT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REFEDIT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property REFRESH_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REFRESH_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property REFRESH_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REFRESH_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property REFSAVE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REFSAVE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property REFSAVE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REFSAVE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property RENAME_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENAME_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property RENAME_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENAME_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property REPLACE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REPLACE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property REPLACE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REPLACE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property RESOLVE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOLVE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property RESOLVE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESOLVE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property RESTORE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESTORE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property RESTORE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RESTORE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property REVERSE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REVERSE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property REVERSE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REVERSE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property REVIT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REVIT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property REVIT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REVIT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ROWADDBOT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWADDBOT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ROWADDBOT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWADDBOT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ROWADDTOP_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWADDTOP_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ROWADDTOP_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWADDTOP_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ROWDELBOT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWDELBOT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ROWDELBOT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWDELBOT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ROWDELMID_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWDELMID_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ROWDELMID_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWDELMID_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ROWDELTOP_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWDELTOP_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ROWDELTOP_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWDELTOP_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ROWINSMID_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWINSMID_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ROWINSMID_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWINSMID_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ROWMOVBOT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWMOVBOT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ROWMOVBOT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWMOVBOT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ROWMOVDNN_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWMOVDNN_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ROWMOVDNN_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWMOVDNN_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ROWMOVTOP_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWMOVTOP_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ROWMOVTOP_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWMOVTOP_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ROWMOVUPP_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWMOVUPP_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ROWMOVUPP_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ROWMOVUPP_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SAVE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SAVE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SAVE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SAVE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SAVEALL_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SAVEALL_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SAVEALL_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SAVEALL_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SAVEAS_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SAVEAS_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SAVEAS_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SAVEAS_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SCALE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SCALE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SCALE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SCALE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SELECT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SELECT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SELECT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SELECT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SORTASC_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SORTASC_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SORTASC_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SORTASC_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SORTDES_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SORTDES_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SORTDES_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SORTDES_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SPEAK_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SPEAK_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SPEAK_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SPEAK_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property STOP_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("STOP_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property STOP_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("STOP_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SURFTIN_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SURFTIN_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SURFTIN_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SURFTIN_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SYNCH_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SYNCH_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SYNCH_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SYNCH_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property TAG_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TAG_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property TAG_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TAG_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property TRACK_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TRACK_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property TRACK_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TRACK_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property TREELIST_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TREELIST_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property TREELIST_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TREELIST_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property UNDO_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("UNDO_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property UNDO_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("UNDO_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property UPDATE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("UPDATE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property UPDATE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("UPDATE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property VISIBLE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("VISIBLE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property VISIBLE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("VISIBLE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property WIDTH_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WIDTH_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property WIDTH_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WIDTH_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property WORD_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WORD_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property WORD_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WORD_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property XMLFILE_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("XMLFILE_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property XMLFILE_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("XMLFILE_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ZOOMEXT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZOOMEXT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ZOOMEXT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZOOMEXT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ZOOMIN_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZOOMIN_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ZOOMIN_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZOOMIN_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ZOOMOBJ_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZOOMOBJ_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ZOOMOBJ_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZOOMOBJ_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ZOOMOUT_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZOOMOUT_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ZOOMOUT_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZOOMOUT_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ZOOMRES_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZOOMRES_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ZOOMRES_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZOOMRES_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ZOOMWIN_DK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZOOMWIN_DK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ZOOMWIN_LT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZOOMWIN_LT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
