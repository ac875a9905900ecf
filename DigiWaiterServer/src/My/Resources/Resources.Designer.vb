Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DigiWaiterServer.Resources", GetType(Resources).Assembly)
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
        
        Friend ReadOnly Property dslogoSmall() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dslogoSmall", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ErrCatNotExist() As String
            Get
                Return ResourceManager.GetString("ErrCatNotExist", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrFileTooBig() As String
            Get
                Return ResourceManager.GetString("ErrFileTooBig", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrImportRows() As String
            Get
                Return ResourceManager.GetString("ErrImportRows", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrLoadFile() As String
            Get
                Return ResourceManager.GetString("ErrLoadFile", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrLoadImage() As String
            Get
                Return ResourceManager.GetString("ErrLoadImage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrNoValidWWW() As String
            Get
                Return ResourceManager.GetString("ErrNoValidWWW", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrNumbersOnly() As String
            Get
                Return ResourceManager.GetString("ErrNumbersOnly", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrRecOrder() As String
            Get
                Return ResourceManager.GetString("ErrRecOrder", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrRegionalSettings() As String
            Get
                Return ResourceManager.GetString("ErrRegionalSettings", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrTextTooLong() As String
            Get
                Return ResourceManager.GetString("ErrTextTooLong", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrTimeManOnly4PickPath() As String
            Get
                Return ResourceManager.GetString("ErrTimeManOnly4PickPath", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ExPartnerLogoLoadError() As String
            Get
                Return ResourceManager.GetString("ExPartnerLogoLoadError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Inf160X120Image() As String
            Get
                Return ResourceManager.GetString("Inf160X120Image", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfAutoCloseSupport() As String
            Get
                Return ResourceManager.GetString("InfAutoCloseSupport", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfAvailable() As String
            Get
                Return ResourceManager.GetString("InfAvailable", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfCatCannotbeNill() As String
            Get
                Return ResourceManager.GetString("InfCatCannotbeNill", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfCatDataGrid() As String
            Get
                Return ResourceManager.GetString("InfCatDataGrid", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfCategory() As String
            Get
                Return ResourceManager.GetString("InfCategory", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfCategory2() As String
            Get
                Return ResourceManager.GetString("InfCategory2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfCatMandItemUnique() As String
            Get
                Return ResourceManager.GetString("InfCatMandItemUnique", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfCatMustBeUnique() As String
            Get
                Return ResourceManager.GetString("InfCatMustBeUnique", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfCatSettingsSaved() As String
            Get
                Return ResourceManager.GetString("InfCatSettingsSaved", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfChangedOrder() As String
            Get
                Return ResourceManager.GetString("InfChangedOrder", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfChangesMadeSaveFirst() As String
            Get
                Return ResourceManager.GetString("InfChangesMadeSaveFirst", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfChatReceived() As String
            Get
                Return ResourceManager.GetString("InfChatReceived", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfClient() As String
            Get
                Return ResourceManager.GetString("InfClient", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfClosed() As String
            Get
                Return ResourceManager.GetString("InfClosed", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfConnect() As String
            Get
                Return ResourceManager.GetString("InfConnect", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfConnected() As String
            Get
                Return ResourceManager.GetString("InfConnected", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfCreatedBy() As String
            Get
                Return ResourceManager.GetString("InfCreatedBy", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfDate() As String
            Get
                Return ResourceManager.GetString("InfDate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfDescription() As String
            Get
                Return ResourceManager.GetString("InfDescription", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfDisconnected() As String
            Get
                Return ResourceManager.GetString("InfDisconnected", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfValrolio() As String
            Get
                Return ResourceManager.GetString("InfValrolio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfEmployee() As String
            Get
                Return ResourceManager.GetString("InfEmployee", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfEmpSaved() As String
            Get
                Return ResourceManager.GetString("InfEmpSaved", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfEnterCustInfoHere() As String
            Get
                Return ResourceManager.GetString("InfEnterCustInfoHere", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfExtAsciiWarning() As String
            Get
                Return ResourceManager.GetString("InfExtAsciiWarning", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfFailLoadReport() As String
            Get
                Return ResourceManager.GetString("InfFailLoadReport", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfHasLeft() As String
            Get
                Return ResourceManager.GetString("InfHasLeft", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfHost() As String
            Get
                Return ResourceManager.GetString("InfHost", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfImageID() As String
            Get
                Return ResourceManager.GetString("InfImageID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfImportHelpText() As String
            Get
                Return ResourceManager.GetString("InfImportHelpText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfIsClosed() As String
            Get
                Return ResourceManager.GetString("InfIsClosed", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfIsPrinting() As String
            Get
                Return ResourceManager.GetString("InfIsPrinting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfIsRemoved() As String
            Get
                Return ResourceManager.GetString("InfIsRemoved", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfItem() As String
            Get
                Return ResourceManager.GetString("InfItem", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfItemCannotbeNill() As String
            Get
                Return ResourceManager.GetString("InfItemCannotbeNill", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfItems4Table() As String
            Get
                Return ResourceManager.GetString("InfItems4Table", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfItems4Table2() As String
            Get
                Return ResourceManager.GetString("InfItems4Table2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfItems4Table3() As String
            Get
                Return ResourceManager.GetString("InfItems4Table3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfItemSetSaved() As String
            Get
                Return ResourceManager.GetString("InfItemSetSaved", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfJpgOrBmp() As String
            Get
                Return ResourceManager.GetString("InfJpgOrBmp", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfLinklabel1() As String
            Get
                Return ResourceManager.GetString("InfLinklabel1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfLinkLabel2() As String
            Get
                Return ResourceManager.GetString("InfLinkLabel2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfListenerStarted() As String
            Get
                Return ResourceManager.GetString("InfListenerStarted", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfLoadedXML() As String
            Get
                Return ResourceManager.GetString("InfLoadedXML", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfLoadXML() As String
            Get
                Return ResourceManager.GetString("InfLoadXML", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfLUEngineNotFound() As String
            Get
                Return ResourceManager.GetString("InfLUEngineNotFound", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfMailTo() As String
            Get
                Return ResourceManager.GetString("InfMailTo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfMemo() As String
            Get
                Return ResourceManager.GetString("InfMemo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfMemoSetSaved() As String
            Get
                Return ResourceManager.GetString("InfMemoSetSaved", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfMemoText() As String
            Get
                Return ResourceManager.GetString("InfMemoText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfName() As String
            Get
                Return ResourceManager.GetString("InfName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfNewOrderRec() As String
            Get
                Return ResourceManager.GetString("InfNewOrderRec", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfNo() As String
            Get
                Return ResourceManager.GetString("InfNo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfNoAccess2Module() As String
            Get
                Return ResourceManager.GetString("InfNoAccess2Module", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfNoImg() As String
            Get
                Return ResourceManager.GetString("InfNoImg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfNoRecFound4Table() As String
            Get
                Return ResourceManager.GetString("InfNoRecFound4Table", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfNPMain() As String
            Get
                Return ResourceManager.GetString("InfNPMain", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfNPPrint() As String
            Get
                Return ResourceManager.GetString("InfNPPrint", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfObeyStock() As String
            Get
                Return ResourceManager.GetString("InfObeyStock", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfOpenImageFileDialog() As String
            Get
                Return ResourceManager.GetString("InfOpenImageFileDialog", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfOrder() As String
            Get
                Return ResourceManager.GetString("InfOrder", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfOutstandingorders() As String
            Get
                Return ResourceManager.GetString("InfOutstandingorders", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfPleaseChooseImg() As String
            Get
                Return ResourceManager.GetString("InfPleaseChooseImg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfPleaseRegister() As String
            Get
                Return ResourceManager.GetString("InfPleaseRegister", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfPleaseRestart() As String
            Get
                Return ResourceManager.GetString("InfPleaseRestart", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfPleaseUseClient() As String
            Get
                Return ResourceManager.GetString("InfPleaseUseClient", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfPort() As String
            Get
                Return ResourceManager.GetString("InfPort", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfPortHave2Match() As String
            Get
                Return ResourceManager.GetString("InfPortHave2Match", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfPreDefMemo() As String
            Get
                Return ResourceManager.GetString("InfPreDefMemo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfPrice() As String
            Get
                Return ResourceManager.GetString("InfPrice", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfPrintCustOnInvoice() As String
            Get
                Return ResourceManager.GetString("InfPrintCustOnInvoice", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfPrinted() As String
            Get
                Return ResourceManager.GetString("InfPrinted", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfPrinter() As String
            Get
                Return ResourceManager.GetString("InfPrinter", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfPrintIsBasedOnCal() As String
            Get
                Return ResourceManager.GetString("InfPrintIsBasedOnCal", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfPrintmonDisabled() As String
            Get
                Return ResourceManager.GetString("InfPrintmonDisabled", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfPrintmonEnabled() As String
            Get
                Return ResourceManager.GetString("InfPrintmonEnabled", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfPriority() As String
            Get
                Return ResourceManager.GetString("InfPriority", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfProdID() As String
            Get
                Return ResourceManager.GetString("InfProdID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfQty() As String
            Get
                Return ResourceManager.GetString("InfQty", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfQuestionMark() As String
            Get
                Return ResourceManager.GetString("InfQuestionMark", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfReady() As String
            Get
                Return ResourceManager.GetString("InfReady", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfReapplyChanges() As String
            Get
                Return ResourceManager.GetString("InfReapplyChanges", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfRecUpdated() As String
            Get
                Return ResourceManager.GetString("InfRecUpdated", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfSendListUser1() As String
            Get
                Return ResourceManager.GetString("InfSendListUser1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfSendListUser2() As String
            Get
                Return ResourceManager.GetString("InfSendListUser2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfServer() As String
            Get
                Return ResourceManager.GetString("InfServer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfShortDesc() As String
            Get
                Return ResourceManager.GetString("InfShortDesc", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfStockPostion() As String
            Get
                Return ResourceManager.GetString("InfStockPostion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfTable() As String
            Get
                Return ResourceManager.GetString("InfTable", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfTaxPerc() As String
            Get
                Return ResourceManager.GetString("InfTaxPerc", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfTaxSaved() As String
            Get
                Return ResourceManager.GetString("InfTaxSaved", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfThisIsPrintedOnInvoice() As String
            Get
                Return ResourceManager.GetString("InfThisIsPrintedOnInvoice", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfTTOrderGrid() As String
            Get
                Return ResourceManager.GetString("InfTTOrderGrid", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfUnknownMess() As String
            Get
                Return ResourceManager.GetString("InfUnknownMess", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfUnregisteredVersion() As String
            Get
                Return ResourceManager.GetString("InfUnregisteredVersion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfUnregisteredVersion2() As String
            Get
                Return ResourceManager.GetString("InfUnregisteredVersion2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfUnregisteredVersion3() As String
            Get
                Return ResourceManager.GetString("InfUnregisteredVersion3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfVatPct() As String
            Get
                Return ResourceManager.GetString("InfVatPct", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfVersion() As String
            Get
                Return ResourceManager.GetString("InfVersion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfWaitTime() As String
            Get
                Return ResourceManager.GetString("InfWaitTime", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property infWebSite() As String
            Get
                Return ResourceManager.GetString("infWebSite", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfWebsite2() As String
            Get
                Return ResourceManager.GetString("InfWebsite2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ParDate() As String
            Get
                Return ResourceManager.GetString("ParDate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ParDescription() As String
            Get
                Return ResourceManager.GetString("ParDescription", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ParEmployee() As String
            Get
                Return ResourceManager.GetString("ParEmployee", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ParInvTotal() As String
            Get
                Return ResourceManager.GetString("ParInvTotal", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ParName() As String
            Get
                Return ResourceManager.GetString("ParName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ParNumber() As String
            Get
                Return ResourceManager.GetString("ParNumber", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ParPrice() As String
            Get
                Return ResourceManager.GetString("ParPrice", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ParQuantity() As String
            Get
                Return ResourceManager.GetString("ParQuantity", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ParShortDesc() As String
            Get
                Return ResourceManager.GetString("ParShortDesc", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ParSubTotal() As String
            Get
                Return ResourceManager.GetString("ParSubTotal", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ParTable() As String
            Get
                Return ResourceManager.GetString("ParTable", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ParTotal() As String
            Get
                Return ResourceManager.GetString("ParTotal", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ParVatTxt() As String
            Get
                Return ResourceManager.GetString("ParVatTxt", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property QstCloseWhatTable() As String
            Get
                Return ResourceManager.GetString("QstCloseWhatTable", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property QstLoadPrintMon() As String
            Get
                Return ResourceManager.GetString("QstLoadPrintMon", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property QstPartnerPass() As String
            Get
                Return ResourceManager.GetString("QstPartnerPass", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property QstWant2Check4Updates() As String
            Get
                Return ResourceManager.GetString("QstWant2Check4Updates", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property QstWant2CloseTable() As String
            Get
                Return ResourceManager.GetString("QstWant2CloseTable", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property QstWant2Remove() As String
            Get
                Return ResourceManager.GetString("QstWant2Remove", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property QstWhatTable2Print() As String
            Get
                Return ResourceManager.GetString("QstWhatTable2Print", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
