Partial Public Class Language

    Public Shared ReadOnly Property GENERAL_SAVING_UNIQUE() As String
        Get
            Return ResourceManager.GetString("GENERAL_SAVING_UNIQUE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SCALES() As String
        Get
            Return ResourceManager.GetString("GENERAL_SCALES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SCANLIST() As String
        Get
            Return ResourceManager.GetString("GENERAL_SCANLIST", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SCANNER() As String
        Get
            Return ResourceManager.GetString("GENERAL_SCANNER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SCORE() As String
        Get
            Return ResourceManager.GetString("GENERAL_SCORE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SEARCH() As String
        Get
            Return ResourceManager.GetString("GENERAL_SEARCH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SEARCHBY() As String
        Get
            Return ResourceManager.GetString("GENERAL_SEARCHBY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SEARCHCODE() As String
        Get
            Return ResourceManager.GetString("GENERAL_SEARCHCODE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SECONDAGGREGATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_SECONDAGGREGATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SECTION() As String
        Get
            Return ResourceManager.GetString("GENERAL_SECTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SECTIONRATIO() As String
        Get
            Return ResourceManager.GetString("GENERAL_SECTIONRATIO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SECURITY() As String
        Get
            Return ResourceManager.GetString("GENERAL_SECURITY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SECURITYLEVEL() As String
        Get
            Return ResourceManager.GetString("GENERAL_SECURITYLEVEL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SELECT() As String
        Get
            Return ResourceManager.GetString("GENERAL_SELECT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SELECTION() As String
        Get
            Return ResourceManager.GetString("GENERAL_SELECTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SELECTIONA() As String
        Get
            Return ResourceManager.GetString("GENERAL_SELECTIONA", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SELECTIONB() As String
        Get
            Return ResourceManager.GetString("GENERAL_SELECTIONB", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SEND_ACTION() As String
        Get
            Return ResourceManager.GetString("GENERAL_SEND_ACTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SEND_ITEMS() As String
        Get
            Return ResourceManager.GetString("GENERAL_SEND_ITEMS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SENDER() As String
        Get
            Return ResourceManager.GetString("GENERAL_SENDER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SEPERATED() As String
        Get
            Return ResourceManager.GetString("GENERAL_SEPERATED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SEPERATIONSTABBING() As String
        Get
            Return ResourceManager.GetString("GENERAL_SEPERATIONSTABBING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SEPTEMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_SEPTEMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SEPTEMBER_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_SEPTEMBER_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SEQUENCE() As String
        Get
            Return ResourceManager.GetString("GENERAL_SEQUENCE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SERIAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_SERIAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SERIAL_MEDIUM() As String
        Get
            Return ResourceManager.GetString("GENERAL_SERIAL_MEDIUM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SERIAL_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_SERIAL_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SERUM() As String
        Get
            Return ResourceManager.GetString("GENERAL_SERUM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SERUM_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_SERUM_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SERVER() As String
        Get
            Return ResourceManager.GetString("GENERAL_SERVER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SERVICE_CHECKED() As String
        Get
            Return ResourceManager.GetString("GENERAL_SERVICE_CHECKED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SERVICELOG() As String
        Get
            Return ResourceManager.GetString("GENERAL_SERVICELOG", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SET_COLLECTION() As String
        Get
            Return ResourceManager.GetString("GENERAL_SET_COLLECTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SETTING() As String
        Get
            Return ResourceManager.GetString("GENERAL_SETTING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SETTINGS() As String
        Get
            Return ResourceManager.GetString("GENERAL_SETTINGS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SEUROP() As String
        Get
            Return ResourceManager.GetString("GENERAL_SEUROP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SEUROP_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_SEUROP_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SHOPPING() As String
        Get
            Return ResourceManager.GetString("GENERAL_SHOPPING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SHOPPINGCART() As String
        Get
            Return ResourceManager.GetString("GENERAL_SHOPPINGCART", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SHORTCODE() As String
        Get
            Return ResourceManager.GetString("GENERAL_SHORTCODE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SHOW() As String
        Get
            Return ResourceManager.GetString("GENERAL_SHOW", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SHOW_EXPIRED() As String
        Get
            Return ResourceManager.GetString("GENERAL_SHOW_EXPIRED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SHOW_MARKED_AS_READED() As String
        Get
            Return ResourceManager.GetString("GENERAL_SHOW_MARKED_AS_READED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SHOW_ONLY_REMARKS() As String
        Get
            Return ResourceManager.GetString("GENERAL_SHOW_ONLY_REMARKS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SIGNATURE() As String
        Get
            Return ResourceManager.GetString("GENERAL_SIGNATURE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SIGNATURE_DATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_SIGNATURE_DATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SIGNATURE_DATE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_SIGNATURE_DATE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SIGNITURE() As String
        Get
            Return ResourceManager.GetString("GENERAL_SIGNITURE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SIGNITURECALF() As String
        Get
            Return ResourceManager.GetString("GENERAL_SIGNITURECALF", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SIGNUP() As String
        Get
            Return ResourceManager.GetString("GENERAL_SIGNUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SILO() As String
        Get
            Return ResourceManager.GetString("GENERAL_SILO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SIMPLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_SIMPLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SKVNUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_SKVNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SLAUGHTER() As String
        Get
            Return ResourceManager.GetString("GENERAL_SLAUGHTER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SLAUGHTER_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_SLAUGHTER_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SLAUGHTER_WEIGHT() As String
        Get
            Return ResourceManager.GetString("GENERAL_SLAUGHTER_WEIGHT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SLAUGHTERCOLOR() As String
        Get
            Return ResourceManager.GetString("GENERAL_SLAUGHTERCOLOR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SLAUGHTERCOLOR_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_SLAUGHTERCOLOR_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SLAUGHTERCOLORGROUP() As String
        Get
            Return ResourceManager.GetString("GENERAL_SLAUGHTERCOLORGROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SLAUGHTERDATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_SLAUGHTERDATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SLAUGHTERED() As String
        Get
            Return ResourceManager.GetString("GENERAL_SLAUGHTERED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SLAUGHTERED_IN() As String
        Get
            Return ResourceManager.GetString("GENERAL_SLAUGHTERED_IN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SLAUGHTERFAT() As String
        Get
            Return ResourceManager.GetString("GENERAL_SLAUGHTERFAT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SLAUGHTERHOUSE() As String
        Get
            Return ResourceManager.GetString("GENERAL_SLAUGHTERHOUSE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SLAUGHTERINFO() As String
        Get
            Return ResourceManager.GetString("GENERAL_SLAUGHTERINFO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SLAUGHTERSEUROP() As String
        Get
            Return ResourceManager.GetString("GENERAL_SLAUGHTERSEUROP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SLAUGHTERTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_SLAUGHTERTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SLAUGHTERTYPE_A_AA_PERC() As String
        Get
            Return ResourceManager.GetString("GENERAL_SLAUGHTERTYPE_A_AA_PERC", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SLAUGHTERTYPE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_SLAUGHTERTYPE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SLAUGHTERVALUES() As String
        Get
            Return ResourceManager.GetString("GENERAL_SLAUGHTERVALUES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SLICING() As String
        Get
            Return ResourceManager.GetString("GENERAL_SLICING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SLIPNUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_SLIPNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_SORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SOUND() As String
        Get
            Return ResourceManager.GetString("GENERAL_SOUND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SOURCE() As String
        Get
            Return ResourceManager.GetString("GENERAL_SOURCE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SOURCE_FROM() As String
        Get
            Return ResourceManager.GetString("GENERAL_SOURCE_FROM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SOURCE_LENGTH() As String
        Get
            Return ResourceManager.GetString("GENERAL_SOURCE_LENGTH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SOURCE_NAME() As String
        Get
            Return ResourceManager.GetString("GENERAL_SOURCE_NAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SOURCE_NUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_SOURCE_NUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SQLSERVER() As String
        Get
            Return ResourceManager.GetString("GENERAL_SQLSERVER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SSL() As String
        Get
            Return ResourceManager.GetString("GENERAL_SSL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STABLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_STABLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STABLEADMINISTRATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_STABLEADMINISTRATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STAMP() As String
        Get
            Return ResourceManager.GetString("GENERAL_STAMP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STAMPS() As String
        Get
            Return ResourceManager.GetString("GENERAL_STAMPS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STARCH() As String
        Get
            Return ResourceManager.GetString("GENERAL_STARCH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_START() As String
        Get
            Return ResourceManager.GetString("GENERAL_START", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STARTAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_STARTAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STARTDATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_STARTDATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STARTDAY() As String
        Get
            Return ResourceManager.GetString("GENERAL_STARTDAY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STARTNUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_STARTNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STARTNUMBER_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_STARTNUMBER_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STARTTIME() As String
        Get
            Return ResourceManager.GetString("GENERAL_STARTTIME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STARTWITH() As String
        Get
            Return ResourceManager.GetString("GENERAL_STARTWITH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_STATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STATISTIC() As String
        Get
            Return ResourceManager.GetString("GENERAL_STATISTIC", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STATISTIC_BASEMESSAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_STATISTIC_BASEMESSAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STATISTIC_BASEORDER() As String
        Get
            Return ResourceManager.GetString("GENERAL_STATISTIC_BASEORDER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STATISTIC_BASERELATIONANIMAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_STATISTIC_BASERELATIONANIMAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STATISTIC_BASERELATIONMESSAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_STATISTIC_BASERELATIONMESSAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STATISTIC_BASEUSERHIT() As String
        Get
            Return ResourceManager.GetString("GENERAL_STATISTIC_BASEUSERHIT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STATISTIC_BASEUSERLOGON() As String
        Get
            Return ResourceManager.GetString("GENERAL_STATISTIC_BASEUSERLOGON", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STATISTIC_BASEWEBSERVICEREQUEST() As String
        Get
            Return ResourceManager.GetString("GENERAL_STATISTIC_BASEWEBSERVICEREQUEST", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STATISTIC_BASEWEBSERVICESESSION() As String
        Get
            Return ResourceManager.GetString("GENERAL_STATISTIC_BASEWEBSERVICESESSION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STATISTIC_FDORORDER() As String
        Get
            Return ResourceManager.GetString("GENERAL_STATISTIC_FDORORDER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STATISTIC_SLININVOICE() As String
        Get
            Return ResourceManager.GetString("GENERAL_STATISTIC_SLININVOICE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STATISTIC_SLININVOICELINE() As String
        Get
            Return ResourceManager.GetString("GENERAL_STATISTIC_SLININVOICELINE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STATISTIC_STADRELATIONWEEKSHEET() As String
        Get
            Return ResourceManager.GetString("GENERAL_STATISTIC_STADRELATIONWEEKSHEET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STATISTICS() As String
        Get
            Return ResourceManager.GetString("GENERAL_STATISTICS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STATUS() As String
        Get
            Return ResourceManager.GetString("GENERAL_STATUS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STDDEVIATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_STDDEVIATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STDDEVIATION_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_STDDEVIATION_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STEP() As String
        Get
            Return ResourceManager.GetString("GENERAL_STEP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STEPNOTCOMPLETED() As String
        Get
            Return ResourceManager.GetString("GENERAL_STEPNOTCOMPLETED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STEPS() As String
        Get
            Return ResourceManager.GetString("GENERAL_STEPS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STOCK() As String
        Get
            Return ResourceManager.GetString("GENERAL_STOCK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STOCKARTICLE_NO() As String
        Get
            Return ResourceManager.GetString("GENERAL_STOCKARTICLE_NO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_STOCKARTICLE_YES() As String
        Get
            Return ResourceManager.GetString("GENERAL_STOCKARTICLE_YES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SUBJECT() As String
        Get
            Return ResourceManager.GetString("GENERAL_SUBJECT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SUBTOTAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_SUBTOTAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SUNDAY() As String
        Get
            Return ResourceManager.GetString("GENERAL_SUNDAY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SUNDAY_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_SUNDAY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SUPERUSER() As String
        Get
            Return ResourceManager.GetString("GENERAL_SUPERUSER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SUPPLIER() As String
        Get
            Return ResourceManager.GetString("GENERAL_SUPPLIER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SUPPORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_SUPPORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SYNCHORNISATION_DEFAULT_VALUES() As String
        Get
            Return ResourceManager.GetString("GENERAL_SYNCHORNISATION_DEFAULT_VALUES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SYNCHRONISATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_SYNCHRONISATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SYNCHRONISATION_ARRIVAL_GROUP() As String
        Get
            Return ResourceManager.GetString("GENERAL_SYNCHRONISATION_ARRIVAL_GROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SYNCHRONISATION_COMPLETED() As String
        Get
            Return ResourceManager.GetString("GENERAL_SYNCHRONISATION_COMPLETED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SYNCHRONISATION_CREATE_GROUPS() As String
        Get
            Return ResourceManager.GetString("GENERAL_SYNCHRONISATION_CREATE_GROUPS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SYNCHRONISATION_FAILED() As String
        Get
            Return ResourceManager.GetString("GENERAL_SYNCHRONISATION_FAILED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SYNCHRONISATION_GOVERNMENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_SYNCHRONISATION_GOVERNMENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SYNCHRONISATION_GOVERNMENT_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_SYNCHRONISATION_GOVERNMENT_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SYNCHRONISATION_METHOD() As String
        Get
            Return ResourceManager.GetString("GENERAL_SYNCHRONISATION_METHOD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SYNCHRONISATION_METHOD_NOT_SET() As String
        Get
            Return ResourceManager.GetString("GENERAL_SYNCHRONISATION_METHOD_NOT_SET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SYNCHRONISATION_OVERVIEW() As String
        Get
            Return ResourceManager.GetString("GENERAL_SYNCHRONISATION_OVERVIEW", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SYNCHRONISATION_REMOVAL_GROUP() As String
        Get
            Return ResourceManager.GetString("GENERAL_SYNCHRONISATION_REMOVAL_GROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SYNCHRONISATION_RVO() As String
        Get
            Return ResourceManager.GetString("GENERAL_SYNCHRONISATION_RVO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SYNCHRONISATION_SANITRACE() As String
        Get
            Return ResourceManager.GetString("GENERAL_SYNCHRONISATION_SANITRACE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SYNCHRONISATION_STATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_SYNCHRONISATION_STATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SYNCHRONISATION_TYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_SYNCHRONISATION_TYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SYNCHRONIZE_ATTENTIONS() As String
        Get
            Return ResourceManager.GetString("GENERAL_SYNCHRONIZE_ATTENTIONS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SYNCHRONIZE_HISTORY() As String
        Get
            Return ResourceManager.GetString("GENERAL_SYNCHRONIZE_HISTORY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SYNCHRONIZE_REMARKS() As String
        Get
            Return ResourceManager.GetString("GENERAL_SYNCHRONIZE_REMARKS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SYSTEM() As String
        Get
            Return ResourceManager.GetString("GENERAL_SYSTEM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SYSTEMKEY() As String
        Get
            Return ResourceManager.GetString("GENERAL_SYSTEMKEY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TABLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_TABLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TABLE_ENTRY() As String
        Get
            Return ResourceManager.GetString("GENERAL_TABLE_ENTRY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TAG_COUNTRY() As String
        Get
            Return ResourceManager.GetString("GENERAL_TAG_COUNTRY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TAG_NUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_TAG_NUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TAG_NUMBER_MEDIUM() As String
        Get
            Return ResourceManager.GetString("GENERAL_TAG_NUMBER_MEDIUM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TAG_NUMBER_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_TAG_NUMBER_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TAG_WORK_NUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_TAG_WORK_NUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TAG_WORK_NUMBER_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_TAG_WORK_NUMBER_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TAGNUMBER_INCORRECT_LENGTH() As String
        Get
            Return ResourceManager.GetString("GENERAL_TAGNUMBER_INCORRECT_LENGTH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TARE() As String
        Get
            Return ResourceManager.GetString("GENERAL_TARE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TASKSCHEDULE() As String
        Get
            Return ResourceManager.GetString("GENERAL_TASKSCHEDULE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TASKSCHEDULE_INACTIVE() As String
        Get
            Return ResourceManager.GetString("GENERAL_TASKSCHEDULE_INACTIVE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TASKSCHEDULE_LOG() As String
        Get
            Return ResourceManager.GetString("GENERAL_TASKSCHEDULE_LOG", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TASKSCHEDULE_OVERVIEW() As String
        Get
            Return ResourceManager.GetString("GENERAL_TASKSCHEDULE_OVERVIEW", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TASKSCHEDULE_SAVE_CONFIRM() As String
        Get
            Return ResourceManager.GetString("GENERAL_TASKSCHEDULE_SAVE_CONFIRM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TASKSCHEDULE_STATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_TASKSCHEDULE_STATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TASKSCHEDULE_TYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_TASKSCHEDULE_TYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TECHNICAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_TECHNICAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TEMPERATURE() As String
        Get
            Return ResourceManager.GetString("GENERAL_TEMPERATURE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TEMPLATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_TEMPLATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TEMPLATES() As String
        Get
            Return ResourceManager.GetString("GENERAL_TEMPLATES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TEMPORARY_NOT_AVAILABLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_TEMPORARY_NOT_AVAILABLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TEMPORARY_TAG_NUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_TEMPORARY_TAG_NUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TEST() As String
        Get
            Return ResourceManager.GetString("GENERAL_TEST", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_THURSDAY() As String
        Get
            Return ResourceManager.GetString("GENERAL_THURSDAY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_THURSDAY_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_THURSDAY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TIME() As String
        Get
            Return ResourceManager.GetString("GENERAL_TIME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TIME_SHORT_FORMAT() As String
        Get
            Return ResourceManager.GetString("GENERAL_TIME_SHORT_FORMAT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TIMEOUT() As String
        Get
            Return ResourceManager.GetString("GENERAL_TIMEOUT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TITLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_TITLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TO() As String
        Get
            Return ResourceManager.GetString("GENERAL_TO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TOCUSTOMER() As String
        Get
            Return ResourceManager.GetString("GENERAL_TOCUSTOMER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TOMORROW() As String
        Get
            Return ResourceManager.GetString("GENERAL_TOMORROW", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TOOLS() As String
        Get
            Return ResourceManager.GetString("GENERAL_TOOLS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TOSEND() As String
        Get
            Return ResourceManager.GetString("GENERAL_TOSEND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TOSTOCK() As String
        Get
            Return ResourceManager.GetString("GENERAL_TOSTOCK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TOTAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_TOTAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TOTAL_DRYMATTER() As String
        Get
            Return ResourceManager.GetString("GENERAL_TOTAL_DRYMATTER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TOTALNUMBEROF_TREATMENTS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_TOTALNUMBEROF_TREATMENTS_SHORT", resourceCulture)
        End Get
    End Property

End Class
