Partial Public Class Language

    Public Shared ReadOnly Property GENERAL_CATTLE_YOUNG() As String
        Get
            Return ResourceManager.GetString("GENERAL_CATTLE_YOUNG", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CATTLEMARKET() As String
        Get
            Return ResourceManager.GetString("GENERAL_CATTLEMARKET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CATTLEMARKETS() As String
        Get
            Return ResourceManager.GetString("GENERAL_CATTLEMARKETS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CERTIFICATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_CERTIFICATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CHAIN() As String
        Get
            Return ResourceManager.GetString("GENERAL_CHAIN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CHAINS() As String
        Get
            Return ResourceManager.GetString("GENERAL_CHAINS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CHAINS_PERC() As String
        Get
            Return ResourceManager.GetString("GENERAL_CHAINS_PERC", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CHANGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_CHANGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CHART() As String
        Get
            Return ResourceManager.GetString("GENERAL_CHART", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CHECK() As String
        Get
            Return ResourceManager.GetString("GENERAL_CHECK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CHECKED() As String
        Get
            Return ResourceManager.GetString("GENERAL_CHECKED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CHECKLIST() As String
        Get
            Return ResourceManager.GetString("GENERAL_CHECKLIST", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CHECKLIST_BASED_ON_HBMEASUREMENTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_CHECKLIST_BASED_ON_HBMEASUREMENTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CHECKLIST_BASED_ON_HBMEASUREMENTS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_CHECKLIST_BASED_ON_HBMEASUREMENTS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CHECKLIST_CORRECT() As String
        Get
            Return ResourceManager.GetString("GENERAL_CHECKLIST_CORRECT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CHECKLIST_DOUBLE_IN_CHECKLIST() As String
        Get
            Return ResourceManager.GetString("GENERAL_CHECKLIST_DOUBLE_IN_CHECKLIST", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CHECKLIST_ON_CHECKLIST_NOT_IN_STABLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_CHECKLIST_ON_CHECKLIST_NOT_IN_STABLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CHECKLIST_ON_STABLE_NOT_IN_CHECKLIST() As String
        Get
            Return ResourceManager.GetString("GENERAL_CHECKLIST_ON_STABLE_NOT_IN_CHECKLIST", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CHOOSE() As String
        Get
            Return ResourceManager.GetString("GENERAL_CHOOSE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CITY() As String
        Get
            Return ResourceManager.GetString("GENERAL_CITY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CLASSIFICATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_CLASSIFICATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CLEAR() As String
        Get
            Return ResourceManager.GetString("GENERAL_CLEAR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CLIENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_CLIENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CLIENTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_CLIENTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COARSE() As String
        Get
            Return ResourceManager.GetString("GENERAL_COARSE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CODE() As String
        Get
            Return ResourceManager.GetString("GENERAL_CODE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CODE_NOT_UNIQUE() As String
        Get
            Return ResourceManager.GetString("GENERAL_CODE_NOT_UNIQUE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COLLECTION() As String
        Get
            Return ResourceManager.GetString("GENERAL_COLLECTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COLOR() As String
        Get
            Return ResourceManager.GetString("GENERAL_COLOR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COLORGROUP() As String
        Get
            Return ResourceManager.GetString("GENERAL_COLORGROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COLUMN() As String
        Get
            Return ResourceManager.GetString("GENERAL_COLUMN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COLUMNS() As String
        Get
            Return ResourceManager.GetString("GENERAL_COLUMNS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COMEOSCODE() As String
        Get
            Return ResourceManager.GetString("GENERAL_COMEOSCODE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COMMUNICATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_COMMUNICATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COMPACT() As String
        Get
            Return ResourceManager.GetString("GENERAL_COMPACT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COMPANIES() As String
        Get
            Return ResourceManager.GetString("GENERAL_COMPANIES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COMPANY() As String
        Get
            Return ResourceManager.GetString("GENERAL_COMPANY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COMPARE() As String
        Get
            Return ResourceManager.GetString("GENERAL_COMPARE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COMPARE_WITH_RELATIONHERD() As String
        Get
            Return ResourceManager.GetString("GENERAL_COMPARE_WITH_RELATIONHERD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COMPLETED() As String
        Get
            Return ResourceManager.GetString("GENERAL_COMPLETED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CONCENTRATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_CONCENTRATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CONCENTRATE_CUMULATIVE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_CONCENTRATE_CUMULATIVE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CONCENTRATE_DAY_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_CONCENTRATE_DAY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CONCENTRATE_FEEDING_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_CONCENTRATE_FEEDING_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CONCEPTION() As String
        Get
            Return ResourceManager.GetString("GENERAL_CONCEPTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CONDITION() As String
        Get
            Return ResourceManager.GetString("GENERAL_CONDITION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CONFIRMATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_CONFIRMATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CONFIRMATIONCOPY() As String
        Get
            Return ResourceManager.GetString("GENERAL_CONFIRMATIONCOPY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CONSUMPTION() As String
        Get
            Return ResourceManager.GetString("GENERAL_CONSUMPTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CONTACT() As String
        Get
            Return ResourceManager.GetString("GENERAL_CONTACT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CONTAINS() As String
        Get
            Return ResourceManager.GetString("GENERAL_CONTAINS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CONTENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_CONTENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CONTENTTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_CONTENTTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CONTINUE() As String
        Get
            Return ResourceManager.GetString("GENERAL_CONTINUE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CONVERT() As String
        Get
            Return ResourceManager.GetString("GENERAL_CONVERT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COPY() As String
        Get
            Return ResourceManager.GetString("GENERAL_COPY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COPY_EXECUTE() As String
        Get
            Return ResourceManager.GetString("GENERAL_COPY_EXECUTE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CORRECTED() As String
        Get
            Return ResourceManager.GetString("GENERAL_CORRECTED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CORRECTION_INCREASE() As String
        Get
            Return ResourceManager.GetString("GENERAL_CORRECTION_INCREASE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CORRECTION_MILK() As String
        Get
            Return ResourceManager.GetString("GENERAL_CORRECTION_MILK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COST() As String
        Get
            Return ResourceManager.GetString("GENERAL_COST", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COSTFORMULA() As String
        Get
            Return ResourceManager.GetString("GENERAL_COSTFORMULA", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COSTGROUP() As String
        Get
            Return ResourceManager.GetString("GENERAL_COSTGROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COSTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_COSTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COUNTER() As String
        Get
            Return ResourceManager.GetString("GENERAL_COUNTER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COUNTRY() As String
        Get
            Return ResourceManager.GetString("GENERAL_COUNTRY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_COUNTRY_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_COUNTRY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CRATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_CRATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CREATEACCOUNT() As String
        Get
            Return ResourceManager.GetString("GENERAL_CREATEACCOUNT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CREATEDBY() As String
        Get
            Return ResourceManager.GetString("GENERAL_CREATEDBY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CREATEDBY_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_CREATEDBY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CREATEDON() As String
        Get
            Return ResourceManager.GetString("GENERAL_CREATEDON", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CREDIT() As String
        Get
            Return ResourceManager.GetString("GENERAL_CREDIT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CREDITORNUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_CREDITORNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CTPKG() As String
        Get
            Return ResourceManager.GetString("GENERAL_CTPKG", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CUMULATIVE() As String
        Get
            Return ResourceManager.GetString("GENERAL_CUMULATIVE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CUMULATIVE_KG_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_CUMULATIVE_KG_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CURES() As String
        Get
            Return ResourceManager.GetString("GENERAL_CURES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CURRENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_CURRENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CURRENT_SELECTION() As String
        Get
            Return ResourceManager.GetString("GENERAL_CURRENT_SELECTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CURRENTDATA() As String
        Get
            Return ResourceManager.GetString("GENERAL_CURRENTDATA", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CUSTOMER() As String
        Get
            Return ResourceManager.GetString("GENERAL_CUSTOMER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CUSTOMER_ARTICLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_CUSTOMER_ARTICLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CUSTOMER_SETTINGS() As String
        Get
            Return ResourceManager.GetString("GENERAL_CUSTOMER_SETTINGS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CUT_IN() As String
        Get
            Return ResourceManager.GetString("GENERAL_CUT_IN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CUTOUT() As String
        Get
            Return ResourceManager.GetString("GENERAL_CUTOUT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CUTTING() As String
        Get
            Return ResourceManager.GetString("GENERAL_CUTTING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CUTTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_CUTTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DAIRYFARM() As String
        Get
            Return ResourceManager.GetString("GENERAL_DAIRYFARM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DASHBOARD() As String
        Get
            Return ResourceManager.GetString("GENERAL_DASHBOARD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DATA() As String
        Get
            Return ResourceManager.GetString("GENERAL_DATA", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DATABASE() As String
        Get
            Return ResourceManager.GetString("GENERAL_DATABASE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DATAPROVIDER() As String
        Get
            Return ResourceManager.GetString("GENERAL_DATAPROVIDER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_DATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DATE_AFTER_TODAY() As String
        Get
            Return ResourceManager.GetString("GENERAL_DATE_AFTER_TODAY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DATE_DELIVERY_REQUIREMENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_DATE_DELIVERY_REQUIREMENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DATE_SHORT_FORMAT() As String
        Get
            Return ResourceManager.GetString("GENERAL_DATE_SHORT_FORMAT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DATEBEGIN() As String
        Get
            Return ResourceManager.GetString("GENERAL_DATEBEGIN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DATEEND() As String
        Get
            Return ResourceManager.GetString("GENERAL_DATEEND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DATEFROM() As String
        Get
            Return ResourceManager.GetString("GENERAL_DATEFROM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DATEFROM_BEFORE_DATEUNTIL() As String
        Get
            Return ResourceManager.GetString("GENERAL_DATEFROM_BEFORE_DATEUNTIL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DATETIME() As String
        Get
            Return ResourceManager.GetString("GENERAL_DATETIME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DATETIME_FORMAT() As String
        Get
            Return ResourceManager.GetString("GENERAL_DATETIME_FORMAT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DATETIME_SHORT_FORMAT() As String
        Get
            Return ResourceManager.GetString("GENERAL_DATETIME_SHORT_FORMAT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DATEUNTIL() As String
        Get
            Return ResourceManager.GetString("GENERAL_DATEUNTIL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DAY() As String
        Get
            Return ResourceManager.GetString("GENERAL_DAY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DAYAFTERTOMORROW() As String
        Get
            Return ResourceManager.GetString("GENERAL_DAYAFTERTOMORROW", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DAYS() As String
        Get
            Return ResourceManager.GetString("GENERAL_DAYS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DAYS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_DAYS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DAYSONFARM() As String
        Get
            Return ResourceManager.GetString("GENERAL_DAYSONFARM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DEAD() As String
        Get
            Return ResourceManager.GetString("GENERAL_DEAD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DEALER() As String
        Get
            Return ResourceManager.GetString("GENERAL_DEALER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DEBTORNUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_DEBTORNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DECEMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_DECEMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DECEMBER_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_DECEMBER_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DECIMALS() As String
        Get
            Return ResourceManager.GetString("GENERAL_DECIMALS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DECLINE() As String
        Get
            Return ResourceManager.GetString("GENERAL_DECLINE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DEFAULT() As String
        Get
            Return ResourceManager.GetString("GENERAL_DEFAULT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DEFAULT_QUANTITY() As String
        Get
            Return ResourceManager.GetString("GENERAL_DEFAULT_QUANTITY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DEFAULT_SILO() As String
        Get
            Return ResourceManager.GetString("GENERAL_DEFAULT_SILO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DEFINITION() As String
        Get
            Return ResourceManager.GetString("GENERAL_DEFINITION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DELETE() As String
        Get
            Return ResourceManager.GetString("GENERAL_DELETE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DELETE_INFORMATIONOF() As String
        Get
            Return ResourceManager.GetString("GENERAL_DELETE_INFORMATIONOF", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DELETEALL_TYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_DELETEALL_TYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DELETED() As String
        Get
            Return ResourceManager.GetString("GENERAL_DELETED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DELETING_FAILED() As String
        Get
            Return ResourceManager.GetString("GENERAL_DELETING_FAILED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DELETING_FAILED_CREATEDBYEXTERNALCLIENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_DELETING_FAILED_CREATEDBYEXTERNALCLIENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DELETING_FAILED_RELATIONALINUSE() As String
        Get
            Return ResourceManager.GetString("GENERAL_DELETING_FAILED_RELATIONALINUSE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DELETING_OK() As String
        Get
            Return ResourceManager.GetString("GENERAL_DELETING_OK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DELIVERDCALF() As String
        Get
            Return ResourceManager.GetString("GENERAL_DELIVERDCALF", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DELIVERED() As String
        Get
            Return ResourceManager.GetString("GENERAL_DELIVERED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DELIVERIES() As String
        Get
            Return ResourceManager.GetString("GENERAL_DELIVERIES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DELIVERY() As String
        Get
            Return ResourceManager.GetString("GENERAL_DELIVERY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DELIVERY_INVOICES() As String
        Get
            Return ResourceManager.GetString("GENERAL_DELIVERY_INVOICES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DELIVERYDATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_DELIVERYDATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DELIVERYMETHOD() As String
        Get
            Return ResourceManager.GetString("GENERAL_DELIVERYMETHOD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DELIVERYMOMENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_DELIVERYMOMENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DELIVERYSLIPNUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_DELIVERYSLIPNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DESCENDING() As String
        Get
            Return ResourceManager.GetString("GENERAL_DESCENDING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DESCRIPTION() As String
        Get
            Return ResourceManager.GetString("GENERAL_DESCRIPTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DESTINATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_DESTINATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DETAILS() As String
        Get
            Return ResourceManager.GetString("GENERAL_DETAILS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DETAILS_LESS() As String
        Get
            Return ResourceManager.GetString("GENERAL_DETAILS_LESS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DETAILS_MORE() As String
        Get
            Return ResourceManager.GetString("GENERAL_DETAILS_MORE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DETENTIONRATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_DETENTIONRATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DETENTIONRATE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_DETENTIONRATE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DEVIATIONS() As String
        Get
            Return ResourceManager.GetString("GENERAL_DEVIATIONS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DEVICE() As String
        Get
            Return ResourceManager.GetString("GENERAL_DEVICE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DEVICE_DESKTOP() As String
        Get
            Return ResourceManager.GetString("GENERAL_DEVICE_DESKTOP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DEVICE_ENABLE_ATTENTION_HISTORY_CONFIRM() As String
        Get
            Return ResourceManager.GetString("GENERAL_DEVICE_ENABLE_ATTENTION_HISTORY_CONFIRM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DEVICE_MOBILE() As String
        Get
            Return ResourceManager.GetString("GENERAL_DEVICE_MOBILE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DEVICE_NUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_DEVICE_NUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DEVICE_PHONE() As String
        Get
            Return ResourceManager.GetString("GENERAL_DEVICE_PHONE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DEVICE_TABLET() As String
        Get
            Return ResourceManager.GetString("GENERAL_DEVICE_TABLET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DEVICES() As String
        Get
            Return ResourceManager.GetString("GENERAL_DEVICES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DEVICESTATE_RESET_CONFIRM() As String
        Get
            Return ResourceManager.GetString("GENERAL_DEVICESTATE_RESET_CONFIRM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DEVICESTATE_RESET_FAILED() As String
        Get
            Return ResourceManager.GetString("GENERAL_DEVICESTATE_RESET_FAILED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DEVICESTATE_RESET_OK() As String
        Get
            Return ResourceManager.GetString("GENERAL_DEVICESTATE_RESET_OK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DEVICESYNCHRONISATIONREPEAT() As String
        Get
            Return ResourceManager.GetString("GENERAL_DEVICESYNCHRONISATIONREPEAT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DEVICETYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_DEVICETYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DIAGNOSE() As String
        Get
            Return ResourceManager.GetString("GENERAL_DIAGNOSE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DIAGNOSEGROUP() As String
        Get
            Return ResourceManager.GetString("GENERAL_DIAGNOSEGROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DIAGNOSEGROUP_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_DIAGNOSEGROUP_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DIAGNOSTIC() As String
        Get
            Return ResourceManager.GetString("GENERAL_DIAGNOSTIC", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DIAGNOSTICS() As String
        Get
            Return ResourceManager.GetString("GENERAL_DIAGNOSTICS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DIFFERENCE() As String
        Get
            Return ResourceManager.GetString("GENERAL_DIFFERENCE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DIRECTORIES() As String
        Get
            Return ResourceManager.GetString("GENERAL_DIRECTORIES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DISABLED() As String
        Get
            Return ResourceManager.GetString("GENERAL_DISABLED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DISCONNECTINGFROMSERVER() As String
        Get
            Return ResourceManager.GetString("GENERAL_DISCONNECTINGFROMSERVER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DISCOUNT() As String
        Get
            Return ResourceManager.GetString("GENERAL_DISCOUNT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DISPENSEMETHOD() As String
        Get
            Return ResourceManager.GetString("GENERAL_DISPENSEMETHOD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DISPLAY() As String
        Get
            Return ResourceManager.GetString("GENERAL_DISPLAY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DISPOSITION() As String
        Get
            Return ResourceManager.GetString("GENERAL_DISPOSITION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DISPOSITION_CODE() As String
        Get
            Return ResourceManager.GetString("GENERAL_DISPOSITION_CODE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DISPOSITIONS() As String
        Get
            Return ResourceManager.GetString("GENERAL_DISPOSITIONS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DISTRIBUTION() As String
        Get
            Return ResourceManager.GetString("GENERAL_DISTRIBUTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DIVIDE() As String
        Get
            Return ResourceManager.GetString("GENERAL_DIVIDE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DIVIDING() As String
        Get
            Return ResourceManager.GetString("GENERAL_DIVIDING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DNA_ANALYST() As String
        Get
            Return ResourceManager.GetString("GENERAL_DNA_ANALYST", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DNA_ANALYST_REFERENCE() As String
        Get
            Return ResourceManager.GetString("GENERAL_DNA_ANALYST_REFERENCE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DONTSHOW() As String
        Get
            Return ResourceManager.GetString("GENERAL_DONTSHOW", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DOSAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_DOSAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DOWNLOAD() As String
        Get
            Return ResourceManager.GetString("GENERAL_DOWNLOAD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DRIVER() As String
        Get
            Return ResourceManager.GetString("GENERAL_DRIVER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DRYMATTER() As String
        Get
            Return ResourceManager.GetString("GENERAL_DRYMATTER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DRYMATTER_CUMULATIVE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_DRYMATTER_CUMULATIVE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DRYMATTER_DAY_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_DRYMATTER_DAY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DRYMATTER_FEEDING_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_DRYMATTER_FEEDING_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DRYMATTER_PERCENTAGE_REQUIRED() As String
        Get
            Return ResourceManager.GetString("GENERAL_DRYMATTER_PERCENTAGE_REQUIRED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DRYMATTER_PERCENTAGE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_DRYMATTER_PERCENTAGE_SHORT", resourceCulture)
        End Get
    End Property

End Class
