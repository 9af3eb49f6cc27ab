Partial Public Class Language

    Public Shared ReadOnly Property GENERAL_HERDDESCRIPTION_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_HERDDESCRIPTION_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HERDDETAILS() As String
        Get
            Return ResourceManager.GetString("GENERAL_HERDDETAILS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HERDS() As String
        Get
            Return ResourceManager.GetString("GENERAL_HERDS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HERDTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_HERDTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HERDTYPE_SETTING() As String
        Get
            Return ResourceManager.GetString("GENERAL_HERDTYPE_SETTING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HERDTYPE_SETTINGS() As String
        Get
            Return ResourceManager.GetString("GENERAL_HERDTYPE_SETTINGS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HERDTYPE_SETTINGTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_HERDTYPE_SETTINGTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HERDTYPE_SETTINGTYPES() As String
        Get
            Return ResourceManager.GetString("GENERAL_HERDTYPE_SETTINGTYPES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HERDTYPE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_HERDTYPE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HERDTYPES() As String
        Get
            Return ResourceManager.GetString("GENERAL_HERDTYPES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HERDWEEKSHEETDISABLED() As String
        Get
            Return ResourceManager.GetString("GENERAL_HERDWEEKSHEETDISABLED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HIDE() As String
        Get
            Return ResourceManager.GetString("GENERAL_HIDE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HISTORY() As String
        Get
            Return ResourceManager.GetString("GENERAL_HISTORY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HITCOMPANY() As String
        Get
            Return ResourceManager.GetString("GENERAL_HITCOMPANY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HITS() As String
        Get
            Return ResourceManager.GetString("GENERAL_HITS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HOLDER() As String
        Get
            Return ResourceManager.GetString("GENERAL_HOLDER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HOME() As String
        Get
            Return ResourceManager.GetString("GENERAL_HOME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HOOK() As String
        Get
            Return ResourceManager.GetString("GENERAL_HOOK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HOSTADDRESS() As String
        Get
            Return ResourceManager.GetString("GENERAL_HOSTADDRESS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HOSTPORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_HOSTPORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HOTKEY() As String
        Get
            Return ResourceManager.GetString("GENERAL_HOTKEY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HOUR() As String
        Get
            Return ResourceManager.GetString("GENERAL_HOUR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_IANDR() As String
        Get
            Return ResourceManager.GetString("GENERAL_IANDR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ICONS() As String
        Get
            Return ResourceManager.GetString("GENERAL_ICONS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_IDENTIFICATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_IDENTIFICATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_IMAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_IMAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_IMPORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_IMPORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_IMPORT_DATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_IMPORT_DATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_IMPORT_DATE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_IMPORT_DATE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_IMPORTDATA() As String
        Get
            Return ResourceManager.GetString("GENERAL_IMPORTDATA", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_IMPORTDESTINATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_IMPORTDESTINATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_IMPORTPROFILE() As String
        Get
            Return ResourceManager.GetString("GENERAL_IMPORTPROFILE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_IMPORTTREATMENTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_IMPORTTREATMENTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_IMPORTTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_IMPORTTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_IN_CHART() As String
        Get
            Return ResourceManager.GetString("GENERAL_IN_CHART", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_IN_TABLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_IN_TABLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INACTIVE() As String
        Get
            Return ResourceManager.GetString("GENERAL_INACTIVE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INBOX() As String
        Get
            Return ResourceManager.GetString("GENERAL_INBOX", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INBULKTRUCK() As String
        Get
            Return ResourceManager.GetString("GENERAL_INBULKTRUCK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INCLUSIVE_GROUP_TREATMENTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_INCLUSIVE_GROUP_TREATMENTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INCLUSIVE_HERD_TREATMENTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_INCLUSIVE_HERD_TREATMENTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INCLUSIVE_INDIVIDUAL_TREATMENTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_INCLUSIVE_INDIVIDUAL_TREATMENTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INCOMING() As String
        Get
            Return ResourceManager.GetString("GENERAL_INCOMING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INCORRECTRELATIONNUMBERBYUBN() As String
        Get
            Return ResourceManager.GetString("GENERAL_INCORRECTRELATIONNUMBERBYUBN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INCREASE() As String
        Get
            Return ResourceManager.GetString("GENERAL_INCREASE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INDEX() As String
        Get
            Return ResourceManager.GetString("GENERAL_INDEX", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INDEX_PER_KG() As String
        Get
            Return ResourceManager.GetString("GENERAL_INDEX_PER_KG", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INDEX_POINTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_INDEX_POINTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INDEX_POINTS1() As String
        Get
            Return ResourceManager.GetString("GENERAL_INDEX_POINTS1", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INDIVIDUAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_INDIVIDUAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INDIVIDUAL_TREATMENTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_INDIVIDUAL_TREATMENTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INDIVIDUAL_TREATMENTS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_INDIVIDUAL_TREATMENTS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INDIVIDUALANIMAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_INDIVIDUALANIMAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INFORMATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_INFORMATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INFORMATION_AVAILABLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_INFORMATION_AVAILABLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INFORMATION_AVAILABLE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_INFORMATION_AVAILABLE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INITIALPOSITION() As String
        Get
            Return ResourceManager.GetString("GENERAL_INITIALPOSITION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INJECTION() As String
        Get
            Return ResourceManager.GetString("GENERAL_INJECTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INJECTION_EXCLUDE() As String
        Get
            Return ResourceManager.GetString("GENERAL_INJECTION_EXCLUDE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INJECTION_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_INJECTION_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INLOSSPERCENTAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_INLOSSPERCENTAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INPUT() As String
        Get
            Return ResourceManager.GetString("GENERAL_INPUT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INPUT_INCORRECT() As String
        Get
            Return ResourceManager.GetString("GENERAL_INPUT_INCORRECT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INPUTMETHOD() As String
        Get
            Return ResourceManager.GetString("GENERAL_INPUTMETHOD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INPUTTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_INPUTTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INSHOPPINGCART() As String
        Get
            Return ResourceManager.GetString("GENERAL_INSHOPPINGCART", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INSPECTOR() As String
        Get
            Return ResourceManager.GetString("GENERAL_INSPECTOR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INTERNAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_INTERNAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INTERVAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_INTERVAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INVALID_BARCODE() As String
        Get
            Return ResourceManager.GetString("GENERAL_INVALID_BARCODE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INVALID_DATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_INVALID_DATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INVALID_LENGTH() As String
        Get
            Return ResourceManager.GetString("GENERAL_INVALID_LENGTH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INVALID_LICENSEPLATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_INVALID_LICENSEPLATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INVALID_MAILADDRESS() As String
        Get
            Return ResourceManager.GetString("GENERAL_INVALID_MAILADDRESS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INVALID_MAILALIAS() As String
        Get
            Return ResourceManager.GetString("GENERAL_INVALID_MAILALIAS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INVALID_RELATIONNUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_INVALID_RELATIONNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INVALID_URL() As String
        Get
            Return ResourceManager.GetString("GENERAL_INVALID_URL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INVALID_VALUE() As String
        Get
            Return ResourceManager.GetString("GENERAL_INVALID_VALUE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INVALID_WEEKSHEET_FOUND() As String
        Get
            Return ResourceManager.GetString("GENERAL_INVALID_WEEKSHEET_FOUND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INVALID_WEEKSHEET_NOTFOUND() As String
        Get
            Return ResourceManager.GetString("GENERAL_INVALID_WEEKSHEET_NOTFOUND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INVOICE() As String
        Get
            Return ResourceManager.GetString("GENERAL_INVOICE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INVOICEDATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_INVOICEDATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INVOICENUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_INVOICENUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_INVOICESTATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_INVOICESTATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_IRON() As String
        Get
            Return ResourceManager.GetString("GENERAL_IRON", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_IRON_COMPARE() As String
        Get
            Return ResourceManager.GetString("GENERAL_IRON_COMPARE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_IRON_COMPARE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_IRON_COMPARE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ISO2() As String
        Get
            Return ResourceManager.GetString("GENERAL_ISO2", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ISO3() As String
        Get
            Return ResourceManager.GetString("GENERAL_ISO3", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ISON() As String
        Get
            Return ResourceManager.GetString("GENERAL_ISON", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ITEM() As String
        Get
            Return ResourceManager.GetString("GENERAL_ITEM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ITEMALREADYINUSE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ITEMALREADYINUSE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ITEMISCHANGED() As String
        Get
            Return ResourceManager.GetString("GENERAL_ITEMISCHANGED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ITEMREQUIRED() As String
        Get
            Return ResourceManager.GetString("GENERAL_ITEMREQUIRED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ITEMS() As String
        Get
            Return ResourceManager.GetString("GENERAL_ITEMS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ITEMS_SELECTED() As String
        Get
            Return ResourceManager.GetString("GENERAL_ITEMS_SELECTED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_JANUARY() As String
        Get
            Return ResourceManager.GetString("GENERAL_JANUARY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_JANUARY_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_JANUARY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_JULY() As String
        Get
            Return ResourceManager.GetString("GENERAL_JULY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_JULY_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_JULY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_JUNE() As String
        Get
            Return ResourceManager.GetString("GENERAL_JUNE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_JUNE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_JUNE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_KEEP() As String
        Get
            Return ResourceManager.GetString("GENERAL_KEEP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_KEYNUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_KEYNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_KEYNUMBERREPORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_KEYNUMBERREPORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_KEYNUMBERREPORTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_KEYNUMBERREPORTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_KEYNUMBERS() As String
        Get
            Return ResourceManager.GetString("GENERAL_KEYNUMBERS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_KEYNUMBERSET() As String
        Get
            Return ResourceManager.GetString("GENERAL_KEYNUMBERSET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_KEYWORDS() As String
        Get
            Return ResourceManager.GetString("GENERAL_KEYWORDS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_KG_PER_ANIMAL_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_KG_PER_ANIMAL_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_KG_TOTAL_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_KG_TOTAL_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_KIND() As String
        Get
            Return ResourceManager.GetString("GENERAL_KIND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_KVEVI() As String
        Get
            Return ResourceManager.GetString("GENERAL_KVEVI", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_KVS() As String
        Get
            Return ResourceManager.GetString("GENERAL_KVS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LABEL() As String
        Get
            Return ResourceManager.GetString("GENERAL_LABEL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LANGUAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_LANGUAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LANGUAGECHANGEREQUIRED() As String
        Get
            Return ResourceManager.GetString("GENERAL_LANGUAGECHANGEREQUIRED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LAST() As String
        Get
            Return ResourceManager.GetString("GENERAL_LAST", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LAST_DELIVERY_DATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_LAST_DELIVERY_DATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LAST_SYNCHROIZATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_LAST_SYNCHROIZATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LASTACTIVE() As String
        Get
            Return ResourceManager.GetString("GENERAL_LASTACTIVE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LASTLOGON() As String
        Get
            Return ResourceManager.GetString("GENERAL_LASTLOGON", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LASTMONTH() As String
        Get
            Return ResourceManager.GetString("GENERAL_LASTMONTH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LASTNAME() As String
        Get
            Return ResourceManager.GetString("GENERAL_LASTNAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LASTQUARTER() As String
        Get
            Return ResourceManager.GetString("GENERAL_LASTQUARTER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LASTREMOVAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_LASTREMOVAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LASTREMOVAL_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_LASTREMOVAL_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LASTRUNDATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_LASTRUNDATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LASTRUNDATE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_LASTRUNDATE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LASTSTATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_LASTSTATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LASTSTATE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_LASTSTATE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LASTTREATMENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_LASTTREATMENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LASTTREATMENT_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_LASTTREATMENT_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LASTTREATMENTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_LASTTREATMENTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LASTWEEK() As String
        Get
            Return ResourceManager.GetString("GENERAL_LASTWEEK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LASTYEAR() As String
        Get
            Return ResourceManager.GetString("GENERAL_LASTYEAR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LAYOUT() As String
        Get
            Return ResourceManager.GetString("GENERAL_LAYOUT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LEGEND() As String
        Get
            Return ResourceManager.GetString("GENERAL_LEGEND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LENGTH() As String
        Get
            Return ResourceManager.GetString("GENERAL_LENGTH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LEVEL() As String
        Get
            Return ResourceManager.GetString("GENERAL_LEVEL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LICENSE() As String
        Get
            Return ResourceManager.GetString("GENERAL_LICENSE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LICENSE_ACTIVATION_OK() As String
        Get
            Return ResourceManager.GetString("GENERAL_LICENSE_ACTIVATION_OK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LICENSE_ACTIVIATION_FAILED() As String
        Get
            Return ResourceManager.GetString("GENERAL_LICENSE_ACTIVIATION_FAILED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LICENSE_MODULE() As String
        Get
            Return ResourceManager.GetString("GENERAL_LICENSE_MODULE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LICENSE_NOTAVAILABLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_LICENSE_NOTAVAILABLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LICENSE_UNIQUEKEY() As String
        Get
            Return ResourceManager.GetString("GENERAL_LICENSE_UNIQUEKEY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LICENSE_UNIT() As String
        Get
            Return ResourceManager.GetString("GENERAL_LICENSE_UNIT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LICENSE_UPDATE_FAILED() As String
        Get
            Return ResourceManager.GetString("GENERAL_LICENSE_UPDATE_FAILED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LICENSE_UPDATE_OK() As String
        Get
            Return ResourceManager.GetString("GENERAL_LICENSE_UPDATE_OK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LICENSEEXPIRED() As String
        Get
            Return ResourceManager.GetString("GENERAL_LICENSEEXPIRED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LICENSEEXPIRES() As String
        Get
            Return ResourceManager.GetString("GENERAL_LICENSEEXPIRES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LICENSEMODULE_NOTINLICENSE_LONG() As String
        Get
            Return ResourceManager.GetString("GENERAL_LICENSEMODULE_NOTINLICENSE_LONG", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LICENSEMODULE_NOTINLICENSE_LONG_WITHNAME() As String
        Get
            Return ResourceManager.GetString("GENERAL_LICENSEMODULE_NOTINLICENSE_LONG_WITHNAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LICENSEMODULE_NOTINLICENSE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_LICENSEMODULE_NOTINLICENSE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LICENSEPLATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_LICENSEPLATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LICENSES() As String
        Get
            Return ResourceManager.GetString("GENERAL_LICENSES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LIFE() As String
        Get
            Return ResourceManager.GetString("GENERAL_LIFE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LIFE_WEIGHT() As String
        Get
            Return ResourceManager.GetString("GENERAL_LIFE_WEIGHT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LIFE_WEIGHT_AVERAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_LIFE_WEIGHT_AVERAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LIFE_WEIGHT_TOTAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_LIFE_WEIGHT_TOTAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LIST() As String
        Get
            Return ResourceManager.GetString("GENERAL_LIST", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LIVESTOCK_EXCHANGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_LIVESTOCK_EXCHANGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LOCATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_LOCATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LOCATION_NOT_FOUND() As String
        Get
            Return ResourceManager.GetString("GENERAL_LOCATION_NOT_FOUND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LOCATIONSIGNED() As String
        Get
            Return ResourceManager.GetString("GENERAL_LOCATIONSIGNED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LOCKED() As String
        Get
            Return ResourceManager.GetString("GENERAL_LOCKED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LOGGING() As String
        Get
            Return ResourceManager.GetString("GENERAL_LOGGING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LOGIN_INFO() As String
        Get
            Return ResourceManager.GetString("GENERAL_LOGIN_INFO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LOGO() As String
        Get
            Return ResourceManager.GetString("GENERAL_LOGO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LOGOFF() As String
        Get
            Return ResourceManager.GetString("GENERAL_LOGOFF", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LOGON() As String
        Get
            Return ResourceManager.GetString("GENERAL_LOGON", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LOGONFORMOREFUNCTIONALITY() As String
        Get
            Return ResourceManager.GetString("GENERAL_LOGONFORMOREFUNCTIONALITY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LOGONS() As String
        Get
            Return ResourceManager.GetString("GENERAL_LOGONS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LOSS() As String
        Get
            Return ResourceManager.GetString("GENERAL_LOSS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LOSS_AGE_IN_MONTHS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_LOSS_AGE_IN_MONTHS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LOSS_AGE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_LOSS_AGE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LOSS_DATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_LOSS_DATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LOSS_DATE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_LOSS_DATE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LOSS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_LOSS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LOST_TAG() As String
        Get
            Return ResourceManager.GetString("GENERAL_LOST_TAG", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_LOWENDCALF() As String
        Get
            Return ResourceManager.GetString("GENERAL_LOWENDCALF", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MAIL() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAIL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MAILACTIVATION_ALREADYACTIVATED() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAILACTIVATION_ALREADYACTIVATED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MAILACTIVATION_COMPLETED() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAILACTIVATION_COMPLETED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MAILACTIVATION_FAILED() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAILACTIVATION_FAILED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MAILACTIVATION_INVALIDLINK() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAILACTIVATION_INVALIDLINK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MAILACTIVATION_MESSAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAILACTIVATION_MESSAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MAILACTIVATION_SUBJECT() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAILACTIVATION_SUBJECT", resourceCulture)
        End Get
    End Property

End Class
