Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("sirPosBack.Resources", GetType(Resources).Assembly)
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
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property abacus_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("abacus_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property android_logo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("android_logo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property APCreditNoteFormat() As String
            Get
                Return ResourceManager.GetString("APCreditNoteFormat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property APInvoiceFormat() As String
            Get
                Return ResourceManager.GetString("APInvoiceFormat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property APSupplierFormat() As String
            Get
                Return ResourceManager.GetString("APSupplierFormat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ARCustomerFormat() As String
            Get
                Return ResourceManager.GetString("ARCustomerFormat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ARInvoiceFormat() As String
            Get
                Return ResourceManager.GetString("ARInvoiceFormat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ARPaymentFormat() As String
            Get
                Return ResourceManager.GetString("ARPaymentFormat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ARRefundFormat() As String
            Get
                Return ResourceManager.GetString("ARRefundFormat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property barcode() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("barcode", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property barcode_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("barcode_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property black_android_logo_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("black_android_logo_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property bt7225() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bt7225", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_minus_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_minus_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property btn_plus_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_plus_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property calendar_month_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calendar_month_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property calendar_month_64() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calendar_month_64", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property chart_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("chart_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property checkbox_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("checkbox_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property checkbox_56() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("checkbox_56", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ClassificationCodes() As String
            Get
                Return ResourceManager.GetString("ClassificationCodes", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property clock() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clock", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property clock_128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clock_128", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property coinstack_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("coinstack_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property CountryCodes() As String
            Get
                Return ResourceManager.GetString("CountryCodes", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property customer_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("customer_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Delete_40() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Delete_40", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property delete_all_40() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("delete_all_40", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Drawer_40() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Drawer_40", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property execute_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("execute_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property exit_40() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("exit_40", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property exit_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("exit_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property exit_56() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("exit_56", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property fingerprint() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fingerprint", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Front_logo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Front_logo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property gif_bigwait() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gif_bigwait", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property gif_wait() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gif_wait", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Group_Tbl_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Group_Tbl_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property hand_L_256() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("hand_L_256", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property hand_L_512() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("hand_L_512", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property hand_L_512___Copy() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("hand_L_512___Copy", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property hand_R_256() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("hand_R_256", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property hand_R_512() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("hand_R_512", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property history_64() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("history_64", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ico_allow_dn_14() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_allow_dn_14", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ico_allow_dn_dn_14() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_allow_dn_dn_14", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ico_allow_up_14() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_allow_up_14", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ico_allow_up_up_14() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_allow_up_up_14", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icoBackMain() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("icoBackMain", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property icoBackupRestore() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("icoBackupRestore", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property icoMain() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("icoMain", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property iconMain_128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iconMain_128", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_bg1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_bg1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_bg2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_bg2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_bkgn3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_bkgn3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_bt_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_bt_1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_bt_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_bt_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_bt_2_op() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_bt_2_op", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_bt_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_bt_3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_bt_4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_bt_4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_bt_4_op() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_bt_4_op", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_bt_5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_bt_5", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_bt_5_op() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_bt_5_op", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_bt_6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_bt_6", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_btNum_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_btNum_1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_btNum_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_btNum_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_btNum_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_btNum_3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_btNum_4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_btNum_4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_CatDn() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_CatDn", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_CatUp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_CatUp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_cst() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_cst", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_dlg1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_dlg1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_dlg2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_dlg2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_tbl_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_tbl_1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_tbl_1_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_tbl_1_1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_tbl_1_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_tbl_1_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_tbl_1_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_tbl_1_3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_tbl_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_tbl_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_tbl_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_tbl_3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_tbl_3_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_tbl_3_1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_tbl_3_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_tbl_3_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_tbl_3_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_tbl_3_3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property img_tbl_4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_tbl_4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property inventory_cancel_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("inventory_cancel_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property inventory_cancel_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("inventory_cancel_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property invoice_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("invoice_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property invoice_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("invoice_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property invoice_481() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("invoice_481", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property item_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("item_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property join_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("join_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Key_Return() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Key_Return", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Key_Return1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Key_Return1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property MbRedimBig() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MbRedimBig", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property MbRedimSml() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MbRedimSml", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property more_40() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("more_40", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property move_40() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("move_40", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property move_tbl() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("move_tbl", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property MSICSubCategoryCodes() As String
            Get
                Return ResourceManager.GetString("MSICSubCategoryCodes", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Nfc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Nfc", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property notes_write_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("notes_write_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ok_42() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ok_42", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Ok_56() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Ok_56", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property open_safetybox_add_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("open_safetybox_add_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property open_safetybox_back_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("open_safetybox_back_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property open_safetybox_close_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("open_safetybox_close_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property open_safetybox_delete_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("open_safetybox_delete_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property payment_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("payment_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property PLU() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PLU", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property poweroff_100() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("poweroff_100", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property poweroff_64() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("poweroff_64", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property printer_128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("printer_128", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property printer_64() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("printer_64", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property recv_msg() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("recv_msg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property save_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("save_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Search_36() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Search_36", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property sendtoktn_40() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sendtoktn_40", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property sign_percentage_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sign_percentage_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property sign_percentage_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sign_percentage_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property sorting() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sorting", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property split_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("split_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_CHG_DB_NAME_MPOS() As String
            Get
                Return ResourceManager.GetString("SQL_CHG_DB_NAME_MPOS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_ChrStatus() As String
            Get
                Return ResourceManager.GetString("SQL_ChrStatus", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_DB_VERSION_REQ() As String
            Get
                Return ResourceManager.GetString("SQL_DB_VERSION_REQ", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_DB_VERSION_UPDATE() As String
            Get
                Return ResourceManager.GetString("SQL_DB_VERSION_UPDATE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_DeleteKitchen() As String
            Get
                Return ResourceManager.GetString("SQL_DeleteKitchen", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_DeleteKitchen_HQ() As String
            Get
                Return ResourceManager.GetString("SQL_DeleteKitchen_HQ", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_EXE_VERSION_REQ() As String
            Get
                Return ResourceManager.GetString("SQL_EXE_VERSION_REQ", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_EXE_VERSION_UPDATE() As String
            Get
                Return ResourceManager.GetString("SQL_EXE_VERSION_UPDATE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_GetChrLastTransID() As String
            Get
                Return ResourceManager.GetString("SQL_GetChrLastTransID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_InitTmtSchd() As String
            Get
                Return ResourceManager.GetString("SQL_InitTmtSchd", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_IsChrStatusClosed() As String
            Get
                Return ResourceManager.GetString("SQL_IsChrStatusClosed", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_KtnTrnHdr() As String
            Get
                Return ResourceManager.GetString("SQL_KtnTrnHdr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_OdrMnItm_Cat() As String
            Get
                Return ResourceManager.GetString("SQL_OdrMnItm_Cat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_REINDEX_DB() As String
            Get
                Return ResourceManager.GetString("SQL_REINDEX_DB", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_RestoreDB() As String
            Get
                Return ResourceManager.GetString("SQL_RestoreDB", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_RestoreDB_old() As String
            Get
                Return ResourceManager.GetString("SQL_RestoreDB_old", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_RestoreDB2008() As String
            Get
                Return ResourceManager.GetString("SQL_RestoreDB2008", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_RptStoPhyWorksheet() As String
            Get
                Return ResourceManager.GetString("SQL_RptStoPhyWorksheet", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_ShrinkBackupDB() As String
            Get
                Return ResourceManager.GetString("SQL_ShrinkBackupDB", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_StoItmDelete() As String
            Get
                Return ResourceManager.GetString("SQL_StoItmDelete", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_SYNC_CTRL() As String
            Get
                Return ResourceManager.GetString("SQL_SYNC_CTRL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_TimeAttLog() As String
            Get
                Return ResourceManager.GetString("SQL_TimeAttLog", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_01() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_02() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_02", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_03() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_03", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_04() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_04", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_05() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_05", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_06() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_06", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_07() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_07", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_08() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_08", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_09() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_09", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_10() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_10", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_11() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_11", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_12() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_12", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_13() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_13", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_14() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_14", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_16() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_16", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_17() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_17", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_18() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_18", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_19() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_19", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_20() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_20", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_21() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_21", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_22() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_22", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_23() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_23", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_24() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_24", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_25() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_25", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_26() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_26", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_27() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_27", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_28() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_28", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_29() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_29", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_30() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_30", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_31() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_31", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_32() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_32", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_33() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_33", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_34() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_34", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_35() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_35", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_36() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_36", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_37() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_37", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_38() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_38", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_39() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_39", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_40() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_40", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_41() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_41", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_42_1() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_42_1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_42_2() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_42_2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_42_3() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_42_3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_42_4() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_42_4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_44() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_44", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_45() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_45", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_46() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_46", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_47() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_47", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_48() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_48", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_49() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_49", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_50() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_50", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_51() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_51", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_52() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_52", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_53() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_53", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_54() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_54", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_55() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_55", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_56() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_56", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_57() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_57", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_58() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_58", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_59() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_59", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_60() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_60", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_61() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_61", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_62() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_62", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_63() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_63", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_64() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_64", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_65() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_65", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_66() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_66", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_67() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_67", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_68() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_68", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_69() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_69", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_70() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_70", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_71() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_71", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_72() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_72", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_REQ() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_REQ", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_REQ_Update() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_REQ_Update", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQL_UPDATE_VIEW() As String
            Get
                Return ResourceManager.GetString("SQL_UPDATE_VIEW", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQLAyst_SalesItem() As String
            Get
                Return ResourceManager.GetString("SQLAyst_SalesItem", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQLAyst_StockItem() As String
            Get
                Return ResourceManager.GetString("SQLAyst_StockItem", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQLAyst_TransAll() As String
            Get
                Return ResourceManager.GetString("SQLAyst_TransAll", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQLAyst_TransDaily_1() As String
            Get
                Return ResourceManager.GetString("SQLAyst_TransDaily_1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQLAyst_TransDaily_2() As String
            Get
                Return ResourceManager.GetString("SQLAyst_TransDaily_2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQLAyst_TransDaily_3() As String
            Get
                Return ResourceManager.GetString("SQLAyst_TransDaily_3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQLAyst_WorkerDaily_1() As String
            Get
                Return ResourceManager.GetString("SQLAyst_WorkerDaily_1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQLAyst_WorkerDaily_2() As String
            Get
                Return ResourceManager.GetString("SQLAyst_WorkerDaily_2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQLAyst_WorkerDaily_3() As String
            Get
                Return ResourceManager.GetString("SQLAyst_WorkerDaily_3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQLChgKtn_MnCat() As String
            Get
                Return ResourceManager.GetString("SQLChgKtn_MnCat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQLChgKtn_MnPrice() As String
            Get
                Return ResourceManager.GetString("SQLChgKtn_MnPrice", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQLChgKtn_MnProp() As String
            Get
                Return ResourceManager.GetString("SQLChgKtn_MnProp", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQLCustDel() As String
            Get
                Return ResourceManager.GetString("SQLCustDel", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SQLCustList() As String
            Get
                Return ResourceManager.GetString("SQLCustList", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property StateCodes() As String
            Get
                Return ResourceManager.GetString("StateCodes", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SVR_EXE_VER() As String
            Get
                Return ResourceManager.GetString("SVR_EXE_VER", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property table_40() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("table_40", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tb_pre() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tb_pre", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tb_print() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tb_print", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Tbl_Ctrl_40() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tbl_Ctrl_40", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property user_group_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("user_group_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property wait_transparent() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wait_transparent", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
