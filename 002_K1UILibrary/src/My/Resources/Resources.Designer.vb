Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("K1UILibrary.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property _Next() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property _select() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property about_32x32() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property add() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property addbk_24x24() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property ASChecked() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property ASSecure() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property ASUnchecked() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property Back() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property BackObj() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property BoxProfile() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property Calendar() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property clone() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property Close() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Close", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Close2() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property CloseOver() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CloseOver", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property delete() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property DocProfile() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property Down() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property edit_24x24() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property Eraser() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property exp_32x32() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property Expand() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property export() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property FileFolder() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property filter() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property find() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property First() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property Help() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Help", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property HelpOver() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HelpOver", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property HistoryButton() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property impt_32x32() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property Info() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property K1() As System.Drawing.Icon
            Get
            End Get
        End Property
        
        Friend ReadOnly Property Last() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property Link() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property LinkSecure() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property LinkTable() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property LinkTableSecure() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property Maximize() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Maximize", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property MaximizeOver() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MaximizeOver", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Minimize() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Minimize", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property MinimizeOver() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MinimizeOver", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property modify() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property move() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property NewPart() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property NoIcon() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property Normalize() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Normalize", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property NormalizeOver() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NormalizeOver", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property OpenFile() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property PickList() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property Previous() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property RangeSearch() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property remov_16x162() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property remov_32x32() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property reports() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property request() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property runscript_24x24() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property save() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property saveas() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property Scan() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property Shrink() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property SingleSearch() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property sort() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property SpellCheck() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbAccessRightField() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbAccessRightMethod() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbActivity() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbApplicationMethod() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbAuditTrail() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbAutoNumberFormat() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbAutoNumberFormatMultipleSequence() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbBackground() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbBenefit() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbBoxType() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbButton() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbCampaign() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbCapacity() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbCaption() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbCitizenship() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbCity() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbCloseType() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbCodes() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbColor() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbCommittee() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbCorporateVocabulary() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbCountry() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbCreditCard() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbCreditNote() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbCreditRating() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbCurrency() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbDefaultSort() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbDepartmentDivision() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbDepreciation() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbDocumentType() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbEDOC() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbEntity() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbError() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbErrorMessage() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbEscalation() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbExportFormat() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbExtendedMetadata() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbField() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbFieldLink() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbFilter() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbFont() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbForms() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbHelpScreen() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbHoliday() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbIcon() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbIncident() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbIndustryCode() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbInvoice() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbJobHistory() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbJobHistoryBenefit() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbJobRating() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbJobTitle() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbK1Configuration() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbK1StartPoint() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbLanguage() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbLanguageString() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbLineItem() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbListColumn() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbLocation() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbMailList() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbMarketSector() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbMediaType() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbMetadataProfile() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbMethod() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbMethodOfPayment() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbMovement() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbNotes() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbPeriod() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbPerson() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbPriority() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbProcess() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbProductDetail() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbProductService() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbPurchase() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbQualification() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbQuote() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbRAction() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbRecordCategory() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbReference() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbReferral() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbRequest() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbRequestForQuote() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbResult() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbResume() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbResumeTestHistory() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbRetentionCode() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbSales() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbSalesStage() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbSalutation() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbSavedReport() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbSavedSearch() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbScheduledTask() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbSecurity() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbSecurityGroup() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbSeries() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbSolicitation() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbSpace() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbSpaceType() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbStartingEvent() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbState() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbStatement() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbString() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbSupplementalMarkup() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbSupportAgreement() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbSupportIncidentsPurchased() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbTable() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbTableMethod() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbTacit() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbTask() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbTaskLink() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbTermsOfPayment() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbTitle() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbTKQueue() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbTrigger() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbTriggerColumn() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbType() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbTypeFieldInfo() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbTypeFieldLinkInfo() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbUIForm() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbUserProfile() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbVitalRecord() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbWarning() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbWeighting() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbWhyLeft() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbWorkFlow() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbWorkFlowSuspension() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbWWW() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property tbWWWGroup() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property Unknown() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property Up() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property View() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property ViewMask() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property ViewMaskSecure() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property wiz_24x24() As System.Drawing.Bitmap
            Get
            End Get
        End Property
        
        Friend ReadOnly Property TB_Base() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TB_Base", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property WizardArrowLeft16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("WizardArrowLeft16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property WizardIcon16() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("WizardIcon16", resourceCulture), System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
