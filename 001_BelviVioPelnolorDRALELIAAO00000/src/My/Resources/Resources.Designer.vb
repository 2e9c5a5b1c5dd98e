Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("BelviVio.Pelnolor.DRALELIA.AO00000.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  現在のスレッドの CurrentUICulture プロパティをすべてのリソース参照に対してオーバーライドします
        '''  この強く型指定されたリソースクラスを使用して、すべての検索リソース操作。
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
        
        '''<summary>
        '''  System.Drawing.Icon 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property icoActivityreports() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("icoActivityreports", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgCopy_6524_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgCopy_6524_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgCubePreview_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgCubePreview_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgDataCompare_9880_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgDataCompare_9880_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgDeleteFilter_5563_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgDeleteFilter_5563_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgDgvControl_ErrorProvider() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgDgvControl_ErrorProvider", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgDgvInformation() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgDgvInformation", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgDgvWarning() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgDgvWarning", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgEditTitleString_357_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgEditTitleString_357_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgExit740_14() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgExit740_14", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgExportfilter_10563_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgExportfilter_10563_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgFilteredObject_13400_16x_MD_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgFilteredObject_13400_16x_MD_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgGotoFirstRow_287_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgGotoFirstRow_287_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgGotoLastRow_288_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgGotoLastRow_288_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgGotoNextRow_289_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgGotoNextRow_289_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgHistory_13251_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgHistory_13251_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgImportfilter_10559_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgImportfilter_10559_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgMovePrevious_7195_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgMovePrevious_7195_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgMyRemoveRow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgMyRemoveRow", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgNavigateBackwards_6270_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgNavigateBackwards_6270_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgNewRow_291_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgNewRow_291_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgNewTable_5619_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgNewTable_5619_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgNexterror_10300() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgNexterror_10300", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgNextrequest_10302_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgNextrequest_10302_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgPaste_6520_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgPaste_6520_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgPrevrequest() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgPrevrequest", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgSave_6530_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgSave_6530_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgShowWorkItems_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgShowWorkItems_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgUf100() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgUf100", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgUndo_16x_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgUndo_16x_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgUpdatedJscriptIntelliSense_10740_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgUpdatedJscriptIntelliSense_10740_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgWallLgi01a201402090300_Trn() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgWallLgi01a201402090300_Trn", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgWallLogin_logo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgWallLogin_logo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property imgWallSeamlesstexture20_500() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgWallSeamlesstexture20_500", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property msgAO00000() As String
            Get
                Return ResourceManager.GetString("msgAO00000", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
