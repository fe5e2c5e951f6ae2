Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class FRMPOS101
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("jalroVo.FRMPOS101", GetType(FRMPOS101).Assembly)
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
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property AVAILABLE_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("AVAILABLE.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property BACKORDQTY_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("BACKORDQTY.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property BACKORDSTATUS_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("BACKORDSTATUS.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property BOLD_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("BOLD.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property BOXES_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("BOXES.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnCancelKitchenPrint_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnCancelKitchenPrint.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property btnCashUp_BackgroundImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btnCashUp.BackgroundImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnCashUp_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnCashUp.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDelLine_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDelLine.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept1_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept1.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept10_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept10.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept11_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept11.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept12_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept12.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept13_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept13.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept14_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept14.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept15_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept15.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept16_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept16.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept17_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept17.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept18_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept18.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept19_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept19.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept2_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept2.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept20_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept20.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept21_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept21.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept22_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept22.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept23_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept23.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept24_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept24.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept3_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept3.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept4_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept4.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept5_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept5.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept6_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept6.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept7_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept7.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept8_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept8.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDept9_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDept9.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnDocDisc_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnDocDisc.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property btnLogout_BackgroundImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btnLogout.BackgroundImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnLogout_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnLogout.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property btnMaxForm_BackgroundImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btnMaxForm.BackgroundImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnMaxForm_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnMaxForm.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnMinForm_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnMinForm.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property btnNext_BackgroundImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btnNext.BackgroundImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnNote_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnNote.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnParkSale_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnParkSale.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnParkSaleImport_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnParkSaleImport.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property btnPettyCash_BackgroundImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btnPettyCash.BackgroundImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnPettyCash_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnPettyCash.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property btnPrevious_BackgroundImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btnPrevious.BackgroundImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property btnProdSearch_BackgroundImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btnProdSearch.BackgroundImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnProdSearch_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnProdSearch.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnQty_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnQty.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property btnSale_BackgroundImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btnSale.BackgroundImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnSale_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnSale.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnScan_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnScan.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnStaff_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnStaff.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnSuperUser_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnSuperUser.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnTables_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnTables.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnTakeAway_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnTakeAway.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property btnTelOrders_BackgroundImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btnTelOrders.BackgroundImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnTelOrders_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnTelOrders.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property btnTender_BackgroundImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btnTender.BackgroundImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property btnTender_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("btnTender.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property CODE_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("CODE.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property COLC_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("COLC.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property COSTCODE_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("COSTCODE.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property COSTEXCL_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("COSTEXCL.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property COSTINCL_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("COSTINCL.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property DEBPRICING_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("DEBPRICING.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property DEPC_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("DEPC.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property DESCR1_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("DESCR1.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property DESCR2_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("DESCR2.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property DISCAMNT_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("DISCAMNT.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property DISCTYPE_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("DISCTYPE.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property DISCVAL_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("DISCVAL.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property grdSale_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("grdSale.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property IDENTIFIER_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("IDENTIFIER.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property INITNETTSELLEXCL_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("INITNETTSELLEXCL.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property INITNETTSELLINCL_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("INITNETTSELLINCL.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property ITEMCOMM_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("ITEMCOMM.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property KITTYPE_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("KITTYPE.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property Label2_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("Label2.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property Label3_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("Label3.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property Label4_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("Label4.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property lblCo_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("lblCo.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property lblDateTime_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("lblDateTime.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property lblDocDisc_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("lblDocDisc.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property lblDocDiscAmount_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("lblDocDiscAmount.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property LBLdUEnOW_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("LBLdUEnOW.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property lblGrandTotal_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("lblGrandTotal.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property lblHeader_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("lblHeader.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property lblQty_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("lblQty.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property lblTillNo_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("lblTillNo.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property lblUser_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("lblUser.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property lblVAT_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("lblVAT.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property lblVAT2_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("lblVAT2.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property lblVersion_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("lblVersion.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property LINE_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("LINE.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property MATRIX_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("MATRIX.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property MAXDISCPERCT_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("MAXDISCPERCT.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property MINGP_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("MINGP.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property NETTSELLEXCL_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("NETTSELLEXCL.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property NETTSELLINCL_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("NETTSELLINCL.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property NONSTKCOSTC_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("NONSTKCOSTC.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property NONSTKITEM_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("NONSTKITEM.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property NONSTKMINGP_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("NONSTKMINGP.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property ONHAND_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("ONHAND.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property ONPROMO_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("ONPROMO.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property ORIGDISC_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("ORIGDISC.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property ORIGSPRICE_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("ORIGSPRICE.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property Panel1_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("Panel1.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property Panel2_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("Panel2.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property Panel3_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("Panel3.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property Panel4_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("Panel4.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property Panel5_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("Panel5.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property Panel6_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("Panel6.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property PER_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("PER.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property PIC1_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("PIC1.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property picLogo_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("picLogo.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property picPictures_Locked() As Boolean
            Get
                Return CType((ResourceManager.GetObject("picPictures.Locked", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Point.
        '''</summary>
        Public Shared ReadOnly Property PrintDialog_TrayLocation() As System.Drawing.Point
            Get
                Dim obj As Object = ResourceManager.GetObject("PrintDialog.TrayLocation", resourceCulture)
                Return CType(obj,System.Drawing.Point)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property PROMOFLGIND_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("PROMOFLGIND.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property PROMOMAXQTY_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("PROMOMAXQTY.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property PROMOQTYSOLD_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("PROMOQTYSOLD.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property QTY_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("QTY.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property QTYDEC_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("QTYDEC.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property REPC_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("REPC.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property REPN_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("REPN.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Point.
        '''</summary>
        Public Shared ReadOnly Property rptTills_TrayLocation() As System.Drawing.Point
            Get
                Dim obj As Object = ResourceManager.GetObject("rptTills.TrayLocation", resourceCulture)
                Return CType(obj,System.Drawing.Point)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property SALESORDLINE_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("SALESORDLINE.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property SELLBELCOST_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("SELLBELCOST.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property SELLNEGOH_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("SELLNEGOH.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property SERVITEM_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("SERVITEM.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property SIZEC_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("SIZEC.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property SQMBOX_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("SQMBOX.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property TAXCODE_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("TAXCODE.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property TAXPERCT_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("TAXPERCT.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property TILEITEM_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("TILEITEM.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Point.
        '''</summary>
        Public Shared ReadOnly Property tmrDate_TrayLocation() As System.Drawing.Point
            Get
                Dim obj As Object = ResourceManager.GetObject("tmrDate.TrayLocation", resourceCulture)
                Return CType(obj,System.Drawing.Point)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Point.
        '''</summary>
        Public Shared ReadOnly Property tmrFlash_TrayLocation() As System.Drawing.Point
            Get
                Dim obj As Object = ResourceManager.GetObject("tmrFlash.TrayLocation", resourceCulture)
                Return CType(obj,System.Drawing.Point)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property TOTAL_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("TOTAL.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property UNITSPACK_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("UNITSPACK.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property UPRICE_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("UPRICE.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Boolean.
        '''</summary>
        Public Shared ReadOnly Property VATVAL_UserAddedColumn() As Boolean
            Get
                Return CType((ResourceManager.GetObject("VATVAL.UserAddedColumn", resourceCulture)),Boolean)
            End Get
        End Property
    End Class
End Namespace
