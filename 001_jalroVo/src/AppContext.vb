''' <summary>
''' The program's registry of forms and shared objects, the sales family's counterpart of My.Forms (it shadows
''' System.AppContext). A form is created on first use and again after it was disposed; m_X gives the current
''' instance without creating one. Several names reach one class: the code names the same form differently per file.
''' </summary>
Public NotInheritable Class AppContext
    ''' <summary>
    ''' Shared and created once, so every AppContext.Current call reaches the same _objects cache; a
    ''' separate New AppContext would build its own objects.
    ''' </summary>
    Public Shared ReadOnly Property Current As New AppContext
    ''' <summary>
    ''' Read once from My.Application when the class's shared members initialise, so it is the same
    ''' application object that My.Application exposes.
    ''' </summary>
    Public Shared ReadOnly Property Application As ApplicationServices.WindowsFormsApplicationBase = My.Application
    ''' <summary>
    ''' Keyed by exact type, so at most one object per type is held, and it lives as long as Current
    ''' does, which is for the whole process.
    ''' </summary>
    Private ReadOnly _objects As New Dictionary(Of Type, Object)
    ''' <summary>
    ''' The As New constraint lets this call the parameterless constructor; the stored Object is
    ''' handed back as T through Visual Basic's implicit conversion.
    ''' </summary>
    Private Function Obj(Of T As New)() As T
        ' A type not yet present is constructed and stored; a present one is returned unchanged.
        ' For example, the first GetCheckout() creates a PaymentSettings, and a later Settings()
        ' finds that key and returns the same object, so changes made through either name are seen
        ' by both.
        If Not _objects.ContainsKey(GetType(T)) Then _objects(GetType(T)) = New T
        Return _objects(GetType(T))
    End Function
    ''' <summary>
    ''' The form accessors go straight to the My.Forms default instance, so after a form is closed
    ''' and disposed the next call gets a fresh instance with default field values; anything set on
    ''' the old one, such as cls, is lost.
    ''' </summary>
    Public Function AccessForm() As jalroVo.AccessForm
        Return My.Forms.AccessForm
    End Function
    ''' <summary>
    ''' ActiveMainForm, ActiveTransaction, GetMainForm, MainScreen, TillState, PrnType and the other
    ''' MainForm3 accessors all return one instance, so a CurrentState set through one name is read
    ''' back through any other.
    ''' </summary>
    Public Function ActiveMainForm() As jalroVo.MainForm3
        Return My.Forms.MainForm3
    End Function
    Public Function ActiveReportForm() As jalroVo.ReportForm
        Return My.Forms.ReportForm
    End Function
    ''' <summary>
    ''' Like Config, Session, GetSalesForm and InvPOSSettingObject, this returns the SalesForm2
    ''' default instance.
    ''' </summary>
    Public Function ActiveSale() As jalroVo.SalesForm2
        Return My.Forms.SalesForm2
    End Function
    Public Function ActiveTransaction() As jalroVo.MainForm3
        Return My.Forms.MainForm3
    End Function
    Public Function AdminOverrideForm() As jalroVo.AdminOverrideForm
        Return My.Forms.AdminOverrideForm
    End Function
    Public Function AuthorizationForm() As jalroVo.AuthorizationForm
        Return My.Forms.AuthorizationForm
    End Function
    Public Function BalanceDialog() As jalroVo.BalanceDialog
        Return My.Forms.BalanceDialog
    End Function
    Public Function ButtonGridForm() As jalroVo.ButtonGridForm
        Return My.Forms.ButtonGridForm
    End Function
    Public Function CashDenominationForm() As jalroVo.CashDenominationForm
        Return My.Forms.CashDenominationForm
    End Function
    Public Function CategoryDialog() As jalroVo.CategoryDialog
        Return My.Forms.CategoryDialog
    End Function
    ''' <summary>
    ''' Returns CompGuidForm, not a class named CompGuid.
    ''' </summary>
    Public Function CompGuid() As jalroVo.CompGuidForm
        Return My.Forms.CompGuidForm
    End Function
    Public Function Config() As jalroVo.SalesForm2
        Return My.Forms.SalesForm2
    End Function
    ''' <summary>
    ''' CreateOverlayForm, PaymentDialog and TenderForm share one OverlayForm; despite its name,
    ''' this returns the live instance and creates one only when none exists.
    ''' </summary>
    Public Function CreateOverlayForm() As jalroVo.OverlayForm
        Return My.Forms.OverlayForm
    End Function
    Public Function CustomerDisplay() As jalroVo.CustomerDisplayForm
        Return My.Forms.CustomerDisplayForm
    End Function
    Public Function CustomerDisplayForm() As jalroVo.CustomerDisplayForm
        Return My.Forms.CustomerDisplayForm
    End Function
    Public Function CustomerOrders() As jalroVo.CustomerOrders
        Return My.Forms.CustomerOrders
    End Function
    Public Function DisplayForm() As jalroVo.DisplayForm
        Return My.Forms.DisplayForm
    End Function
    Public Function DnyForm() As jalroVo.DnyForm
        Return My.Forms.DnyForm
    End Function
    Public Function NoticeForm() As jalroVo.NoticeForm
        Return My.Forms.NoticeForm
    End Function
    ''' <summary>
    ''' The name does not match the class: this returns the MenuForm default instance.
    ''' </summary>
    Public Function DriverList() As jalroVo.MenuForm
        Return My.Forms.MenuForm
    End Function
    Public Function EnterPassword() As jalroVo.EnterPassword
        Return My.Forms.EnterPassword
    End Function
    Public Function ExitDialog() As jalroVo.ExitDialog
        Return My.Forms.ExitDialog
    End Function
    Public Function ExpiryWarningForm() As jalroVo.ExpiryWarningForm
        Return My.Forms.ExpiryWarningForm
    End Function
    Public Function ExportDialog() As jalroVo.ExportDialog
        Return My.Forms.ExportDialog
    End Function
    ''' <summary>
    ''' Returns FingerprintCaptureForm2, not a class named FingerprintForm.
    ''' </summary>
    Public Function FingerprintForm() As jalroVo.FingerprintCaptureForm2
        Return My.Forms.FingerprintCaptureForm2
    End Function
    ''' <summary>
    ''' Returns the AnswerBoardForm default instance.
    ''' </summary>
    Public Function frmDateSel() As jalroVo.AnswerBoardForm
        Return My.Forms.AnswerBoardForm
    End Function
    Public Function BackupProgressForm() As jalroVo.BackupProgressForm
        Return My.Forms.BackupProgressForm
    End Function
    ''' <summary>
    ''' Returns the TillEntryForm default instance.
    ''' </summary>
    Public Function Get_AppInfo() As jalroVo.TillEntryForm
        Return My.Forms.TillEntryForm
    End Function
    ''' <summary>
    ''' Always returns EndOfDayForm, not whichever form is active.
    ''' </summary>
    Public Function GetActiveForm() As jalroVo.EndOfDayForm
        Return My.Forms.EndOfDayForm
    End Function
    Public Function GetAutoEndReport() As jalroVo.AutoEndReportForm
        Return My.Forms.AutoEndReportForm
    End Function
    ''' <summary>
    ''' Returns the CurrentUserForm instance, not the AppConfig.CurrentUser field.
    ''' </summary>
    Public Function GetCurrentUser() As jalroVo.CurrentUserForm
        Return My.Forms.CurrentUserForm
    End Function
    Public Function GetDetailsDialog() As jalroVo.DetailsDialog
        Return My.Forms.DetailsDialog
    End Function
    Public Function GetEndReportSelection() As jalroVo.EndReportSelectionForm
        Return My.Forms.EndReportSelectionForm
    End Function
    Public Function GetMainForm() As jalroVo.MainForm3
        Return My.Forms.MainForm3
    End Function
    Public Function GetMainWindow() As jalroVo.MainForm3
        Return My.Forms.MainForm3
    End Function
    Public Function GetResidentInfo() As jalroVo.MainForm3
        Return My.Forms.MainForm3
    End Function
    ''' <summary>
    ''' Returns ResidentForm, while GetResidentInfo above returns MainForm3.
    ''' </summary>
    Public Function GetResidentObject() As jalroVo.ResidentForm
        Return My.Forms.ResidentForm
    End Function
    Public Function GetSalesForm() As jalroVo.SalesForm2
        Return My.Forms.SalesForm2
    End Function
    Public Function GetSalesForm2() As jalroVo.SalesForm2
        Return My.Forms.SalesForm2
    End Function
    Public Function GetSalesSession() As jalroVo.MainForm3
        Return My.Forms.MainForm3
    End Function
    Public Function GetSetupPrinterType() As jalroVo.MainForm3
        Return My.Forms.MainForm3
    End Function
    Public Function GetSundryForm() As jalroVo.SundryForm
        Return My.Forms.SundryForm
    End Function
    ''' <summary>
    ''' HelpForm and HelpScreen both return the PinEntryForm instance; ButtonGridForm sets
    ''' CallerForm on it before ShowDialog.
    ''' </summary>
    Public Function HelpForm() As jalroVo.PinEntryForm
        Return My.Forms.PinEntryForm
    End Function
    Public Function HelpScreen() As jalroVo.PinEntryForm
        Return My.Forms.PinEntryForm
    End Function
    Public Function InvPOSSettingObject() As jalroVo.SalesForm2
        Return My.Forms.SalesForm2
    End Function
    Public Function ItemOptionsForm() As jalroVo.ItemOptionsForm
        Return My.Forms.ItemOptionsForm
    End Function
    Public Function LaybyDialog() As jalroVo.LaybyDialog
        Return My.Forms.LaybyDialog
    End Function
    ''' <summary>
    ''' Returns PinEntryForm2, a separate class from the PinEntryForm behind HelpForm.
    ''' </summary>
    Public Function LoginForm() As jalroVo.PinEntryForm2
        Return My.Forms.PinEntryForm2
    End Function
    ''' <summary>
    ''' Returns MainForm3; the MainForm class itself is reached only through SelectionForm.
    ''' </summary>
    Public Function MainForm() As jalroVo.MainForm3
        Return My.Forms.MainForm3
    End Function
    Public Function MainForm3() As jalroVo.MainForm3
        Return My.Forms.MainForm3
    End Function
    Public Function MainInstance() As jalroVo.MainForm3
        Return My.Forms.MainForm3
    End Function
    Public Function MainMenuForm() As jalroVo.MainForm3
        Return My.Forms.MainForm3
    End Function
    Public Function MainScreen() As jalroVo.MainForm3
        Return My.Forms.MainForm3
    End Function
    Public Function ManagerApprovalForm() As jalroVo.ManagerApprovalForm
        Return My.Forms.ManagerApprovalForm
    End Function
    Public Function MerchantForm() As jalroVo.MerchantForm
        Return My.Forms.MerchantForm
    End Function
    Public Function NoSaleForm() As jalroVo.NoSaleForm
        Return My.Forms.NoSaleForm
    End Function
    Public Function OptionsScreen() As jalroVo.OptionsScreen
        Return My.Forms.OptionsScreen
    End Function
    Public Function OrderForm() As jalroVo.OrderForm
        Return My.Forms.OrderForm
    End Function
    Public Function PayingBill() As jalroVo.PayingBill
        Return My.Forms.PayingBill
    End Function
    Public Function PaymentDialog() As jalroVo.OverlayForm
        Return My.Forms.OverlayForm
    End Function
    ''' <summary>
    ''' Returns MainForm4, which no other accessor here returns.
    ''' </summary>
    Public Function PaymentForm() As jalroVo.MainForm4
        Return My.Forms.MainForm4
    End Function
    Public Function PosMainForm() As jalroVo.PosMainForm
        Return My.Forms.PosMainForm
    End Function
    Public Function PrnType() As jalroVo.MainForm3
        Return My.Forms.MainForm3
    End Function
    Public Function RecallSaleMessage() As jalroVo.RecallSaleMessage
        Return My.Forms.RecallSaleMessage
    End Function
    ''' <summary>
    ''' Returns ChallengeForm under an approval name.
    ''' </summary>
    Public Function RefundApprovalForm() As jalroVo.ChallengeForm
        Return My.Forms.ChallengeForm
    End Function
    Public Function ReportForm() As jalroVo.ReportForm
        Return My.Forms.ReportForm
    End Function
    Public Function ReportForm2() As jalroVo.ReportForm2
        Return My.Forms.ReportForm2
    End Function
    Public Function RestrictionForm() As jalroVo.RestrictionForm
        Return My.Forms.RestrictionForm
    End Function
    Public Function SalesForm() As jalroVo.SalesForm
        Return My.Forms.SalesForm
    End Function
    Public Function SalesForm2() As jalroVo.SalesForm2
        Return My.Forms.SalesForm2
    End Function
    Public Function SearchScreen() As jalroVo.SearchScreen
        Return My.Forms.SearchScreen
    End Function
    Public Function SelectionDialog() As jalroVo.SelectionDialog
        Return My.Forms.SelectionDialog
    End Function
    Public Function SelectionForm() As jalroVo.MainForm
        Return My.Forms.MainForm
    End Function
    Public Function Session() As jalroVo.SalesForm2
        Return My.Forms.SalesForm2
    End Function
    ''' <summary>
    ''' Returns the AmountInputForm default instance.
    ''' </summary>
    Public Function ShowNetTotal() As jalroVo.AmountInputForm
        Return My.Forms.AmountInputForm
    End Function
    Public Function SideForm() As jalroVo.SideForm
        Return My.Forms.SideForm
    End Function
    Public Function SummaryForm() As jalroVo.SummaryForm
        Return My.Forms.SummaryForm
    End Function
    Public Function TenderDialog() As jalroVo.TenderDialog
        Return My.Forms.TenderDialog
    End Function
    Public Function TenderForm() As jalroVo.OverlayForm
        Return My.Forms.OverlayForm
    End Function
    Public Function Terminal() As jalroVo.MainForm3
        Return My.Forms.MainForm3
    End Function
    Public Function TillState() As jalroVo.MainForm3
        Return My.Forms.MainForm3
    End Function
    Public Function ToolbarForm() As jalroVo.ToolbarForm
        Return My.Forms.ToolbarForm
    End Function
    Public Function TransactionForm() As jalroVo.MainForm3
        Return My.Forms.MainForm3
    End Function
    Public Function WelcomeForm() As jalroVo.WelcomeForm
        Return My.Forms.WelcomeForm
    End Function
    Public Function m_ButtonGridForm() As jalroVo.ButtonGridForm
        ' Reads the My.Forms backing field directly. It is Nothing before the form is first
        ' created, and because ButtonGridForm disposes itself on close, it can still hold that
        ' disposed form until ButtonGridForm() is called again.
        Return My.Forms.m_ButtonGridForm
    End Function
    Public Function m_SalesForm() As jalroVo.SalesForm
        Return My.Forms.m_SalesForm
    End Function
    Public Function m_SalesForm2() As jalroVo.SalesForm2
        Return My.Forms.m_SalesForm2
    End Function
    ''' <summary>
    ''' From here on the accessors use Obj instead of My.Forms: these are plain classes, created on
    ''' first call and never replaced, so their state lasts the whole run.
    ''' </summary>
    Public Function CompanyInfo() As jalroVo.CompanyInfo
        Return Obj(Of jalroVo.CompanyInfo)()
    End Function
    Public Function Counter() As jalroVo.Counter
        Return Obj(Of jalroVo.Counter)()
    End Function
    Public Function GetAreaControl() As jalroVo.AreaControl
        Return Obj(Of jalroVo.AreaControl)()
    End Function
    ''' <summary>
    ''' GetCheckout and Settings return the same PaymentSettings object.
    ''' </summary>
    Public Function GetCheckout() As jalroVo.PaymentSettings
        Return Obj(Of jalroVo.PaymentSettings)()
    End Function
    Public Function GetSession() As jalroVo.EntrySession
        Return Obj(Of jalroVo.EntrySession)()
    End Function
    Public Function GetSettings() As jalroVo.CountSettings
        Return Obj(Of jalroVo.CountSettings)()
    End Function
    Public Function LoginMenu() As jalroVo.LoginMenu
        Return Obj(Of jalroVo.LoginMenu)()
    End Function
    Public Function Settings() As jalroVo.PaymentSettings
        Return Obj(Of jalroVo.PaymentSettings)()
    End Function
    Public Function ShiftState() As jalroVo.ShiftState
        Return Obj(Of jalroVo.ShiftState)()
    End Function
End Class
