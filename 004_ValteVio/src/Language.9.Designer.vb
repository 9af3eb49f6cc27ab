Partial Public Class Language

    Public Shared ReadOnly Property GENERAL_TOTALPRESENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_TOTALPRESENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TRACKANDTRACE() As String
        Get
            Return ResourceManager.GetString("GENERAL_TRACKANDTRACE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TRADER() As String
        Get
            Return ResourceManager.GetString("GENERAL_TRADER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TRADERS() As String
        Get
            Return ResourceManager.GetString("GENERAL_TRADERS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TRANSPORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_TRANSPORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TRANSPORTDOCUMENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_TRANSPORTDOCUMENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TRANSPORTDURATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_TRANSPORTDURATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TRANSPORTDURATIONEXPECTED() As String
        Get
            Return ResourceManager.GetString("GENERAL_TRANSPORTDURATIONEXPECTED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TRANSPORTDURATIONEXPECTED_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_TRANSPORTDURATIONEXPECTED_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TRANSPORTER() As String
        Get
            Return ResourceManager.GetString("GENERAL_TRANSPORTER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TREATMENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_TREATMENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TREATMENT_GROUP() As String
        Get
            Return ResourceManager.GetString("GENERAL_TREATMENT_GROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TREATMENT_PROCESS_TO_INDIVIDUAL_CONFIRM() As String
        Get
            Return ResourceManager.GetString("GENERAL_TREATMENT_PROCESS_TO_INDIVIDUAL_CONFIRM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TREATMENTPLAN() As String
        Get
            Return ResourceManager.GetString("GENERAL_TREATMENTPLAN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TREATMENTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_TREATMENTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TREATMENTS_COMPACT() As String
        Get
            Return ResourceManager.GetString("GENERAL_TREATMENTS_COMPACT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TREATMENTS_DISTRIBUTION() As String
        Get
            Return ResourceManager.GetString("GENERAL_TREATMENTS_DISTRIBUTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TREATMENTS_DISTRIBUTION_INDIVIDUAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_TREATMENTS_DISTRIBUTION_INDIVIDUAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TREATMENTS_DISTRIBUTION_INDIVIDUAL_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_TREATMENTS_DISTRIBUTION_INDIVIDUAL_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TREATMENTS_DISTRIBUTION_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_TREATMENTS_DISTRIBUTION_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TREATMENTS_EXTENSIVE() As String
        Get
            Return ResourceManager.GetString("GENERAL_TREATMENTS_EXTENSIVE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TREATMENTS_HERD() As String
        Get
            Return ResourceManager.GetString("GENERAL_TREATMENTS_HERD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TREATMENTS_HERD_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_TREATMENTS_HERD_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TREATMENTS_INDIVIDUAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_TREATMENTS_INDIVIDUAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TREATMENTS_INDIVIDUAL_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_TREATMENTS_INDIVIDUAL_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TREATMENTS_MATRIX() As String
        Get
            Return ResourceManager.GetString("GENERAL_TREATMENTS_MATRIX", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TREATMENTS_ONLY() As String
        Get
            Return ResourceManager.GetString("GENERAL_TREATMENTS_ONLY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TREATMENTS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_TREATMENTS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TREEVIEW() As String
        Get
            Return ResourceManager.GetString("GENERAL_TREEVIEW", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TREND() As String
        Get
            Return ResourceManager.GetString("GENERAL_TREND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TRIAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_TRIAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TRIGGERVALUE() As String
        Get
            Return ResourceManager.GetString("GENERAL_TRIGGERVALUE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TUESDAY() As String
        Get
            Return ResourceManager.GetString("GENERAL_TUESDAY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TUESDAY_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_TUESDAY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_TYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_TYPESPECIFIC() As String
        Get
            Return ResourceManager.GetString("GENERAL_TYPESPECIFIC", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_UDDERINJECTOR() As String
        Get
            Return ResourceManager.GetString("GENERAL_UDDERINJECTOR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_UNAVAILABLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_UNAVAILABLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_UNCHECKED() As String
        Get
            Return ResourceManager.GetString("GENERAL_UNCHECKED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_UNIT() As String
        Get
            Return ResourceManager.GetString("GENERAL_UNIT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_UNITGROUP() As String
        Get
            Return ResourceManager.GetString("GENERAL_UNITGROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_UNKNOWN() As String
        Get
            Return ResourceManager.GetString("GENERAL_UNKNOWN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_UNKNOWNEXCPETION() As String
        Get
            Return ResourceManager.GetString("GENERAL_UNKNOWNEXCPETION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_UNREAD() As String
        Get
            Return ResourceManager.GetString("GENERAL_UNREAD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_UNSUFFICIENT_INFORMATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_UNSUFFICIENT_INFORMATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_UNTIL() As String
        Get
            Return ResourceManager.GetString("GENERAL_UNTIL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_UPDATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_UPDATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_UPTIME() As String
        Get
            Return ResourceManager.GetString("GENERAL_UPTIME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_URGENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_URGENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_URL() As String
        Get
            Return ResourceManager.GetString("GENERAL_URL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_USAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_USAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_USAGE_ANIMALDAY() As String
        Get
            Return ResourceManager.GetString("GENERAL_USAGE_ANIMALDAY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_USAGE_CUMULATIVE() As String
        Get
            Return ResourceManager.GetString("GENERAL_USAGE_CUMULATIVE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_USAGE_MILKDAY() As String
        Get
            Return ResourceManager.GetString("GENERAL_USAGE_MILKDAY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_USED() As String
        Get
            Return ResourceManager.GetString("GENERAL_USED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_USEINAVERAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_USEINAVERAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_USER() As String
        Get
            Return ResourceManager.GetString("GENERAL_USER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_USERELATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_USERELATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_USERNAME() As String
        Get
            Return ResourceManager.GetString("GENERAL_USERNAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_USERNAME_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_USERNAME_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_USERS() As String
        Get
            Return ResourceManager.GetString("GENERAL_USERS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_USERTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_USERTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_USERTYPES() As String
        Get
            Return ResourceManager.GetString("GENERAL_USERTYPES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VALIDATE_WEEKSHEETS() As String
        Get
            Return ResourceManager.GetString("GENERAL_VALIDATE_WEEKSHEETS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VALIDATIONEXCEPTION() As String
        Get
            Return ResourceManager.GetString("GENERAL_VALIDATIONEXCEPTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VALUE() As String
        Get
            Return ResourceManager.GetString("GENERAL_VALUE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VALUE_ENTER() As String
        Get
            Return ResourceManager.GetString("GENERAL_VALUE_ENTER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VALUE_REQUIRED() As String
        Get
            Return ResourceManager.GetString("GENERAL_VALUE_REQUIRED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VALUES() As String
        Get
            Return ResourceManager.GetString("GENERAL_VALUES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VEESALDO() As String
        Get
            Return ResourceManager.GetString("GENERAL_VEESALDO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VEEVOLG() As String
        Get
            Return ResourceManager.GetString("GENERAL_VEEVOLG", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VEEVOLG_MESSAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_VEEVOLG_MESSAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VERSION() As String
        Get
            Return ResourceManager.GetString("GENERAL_VERSION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VERSUS() As String
        Get
            Return ResourceManager.GetString("GENERAL_VERSUS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VERSUS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_VERSUS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VETERINARIAN() As String
        Get
            Return ResourceManager.GetString("GENERAL_VETERINARIAN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VEVI() As String
        Get
            Return ResourceManager.GetString("GENERAL_VEVI", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VEVI_DAY_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_VEVI_DAY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VIEW() As String
        Get
            Return ResourceManager.GetString("GENERAL_VIEW", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VIEW_GROUP() As String
        Get
            Return ResourceManager.GetString("GENERAL_VIEW_GROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VIEW_INDIVIDUAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_VIEW_INDIVIDUAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VIEW_PER() As String
        Get
            Return ResourceManager.GetString("GENERAL_VIEW_PER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VIEWS() As String
        Get
            Return ResourceManager.GetString("GENERAL_VIEWS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VIGNET() As String
        Get
            Return ResourceManager.GetString("GENERAL_VIGNET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VISIBLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_VISIBLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VKI() As String
        Get
            Return ResourceManager.GetString("GENERAL_VKI", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VKIBOVINE() As String
        Get
            Return ResourceManager.GetString("GENERAL_VKIBOVINE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VKICALF() As String
        Get
            Return ResourceManager.GetString("GENERAL_VKICALF", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VKIFINDING() As String
        Get
            Return ResourceManager.GetString("GENERAL_VKIFINDING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VKIFORMS() As String
        Get
            Return ResourceManager.GetString("GENERAL_VKIFORMS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VKISHEEPGOAT() As String
        Get
            Return ResourceManager.GetString("GENERAL_VKISHEEPGOAT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VKITYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_VKITYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VRV() As String
        Get
            Return ResourceManager.GetString("GENERAL_VRV", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VRV_IDENTIFICATION_CARD() As String
        Get
            Return ResourceManager.GetString("GENERAL_VRV_IDENTIFICATION_CARD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VRV_NAME() As String
        Get
            Return ResourceManager.GetString("GENERAL_VRV_NAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VRV_NAME_TYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_VRV_NAME_TYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_VRV_SPECIFICATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_VRV_SPECIFICATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WAITING_DAYS() As String
        Get
            Return ResourceManager.GetString("GENERAL_WAITING_DAYS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WAITING_TIME() As String
        Get
            Return ResourceManager.GetString("GENERAL_WAITING_TIME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WAITING_TIME_END() As String
        Get
            Return ResourceManager.GetString("GENERAL_WAITING_TIME_END", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WAITPERIOD() As String
        Get
            Return ResourceManager.GetString("GENERAL_WAITPERIOD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WARNING() As String
        Get
            Return ResourceManager.GetString("GENERAL_WARNING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WARRANTY() As String
        Get
            Return ResourceManager.GetString("GENERAL_WARRANTY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEBSERVICE() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEBSERVICE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEBSERVICES() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEBSERVICES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEBSITE() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEBSITE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEDNESDAY() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEDNESDAY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEDNESDAY_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEDNESDAY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEEK() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEEK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEEK_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEEK_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEEKFROM_BEFORE_WEEKUNTIL() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEEKFROM_BEFORE_WEEKUNTIL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEEKNUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEEKNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEEKOFLIFE() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEEKOFLIFE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEEKS() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEEKS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEEKS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEEKS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEEKSHEET() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEEKSHEET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEEKSHEET_CURRENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEEKSHEET_CURRENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEEKSHEET_EXCEPTION_TYPES() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEEKSHEET_EXCEPTION_TYPES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEEKSHEET_PART() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEEKSHEET_PART", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEEKSHEET_PART_SETTING() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEEKSHEET_PART_SETTING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEEKSHEET_PART_SETTINGS() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEEKSHEET_PART_SETTINGS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEEKSHEET_PREVIOUS() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEEKSHEET_PREVIOUS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEEKSHEET_PROFILE() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEEKSHEET_PROFILE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEEKSHEET_RATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEEKSHEET_RATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEEKSHEET_SCORE() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEEKSHEET_SCORE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEEKSHEET_SETTINGS() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEEKSHEET_SETTINGS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEEKSHEET_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEEKSHEET_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEEKSHEETS() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEEKSHEETS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEEKSOFLIFE() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEEKSOFLIFE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHT() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHT_AVERAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHT_AVERAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHT_BACK() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHT_BACK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHT_BELLY() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHT_BELLY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHT_DEPARTED() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHT_DEPARTED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHT_GROSS() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHT_GROSS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHT_HAM() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHT_HAM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHT_NET() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHT_NET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHT_PER_ANIMAL_LIFE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHT_PER_ANIMAL_LIFE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHT_PER_ANIMAL_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHT_PER_ANIMAL_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHT_PER_ANIMAL_SLAUGHTER_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHT_PER_ANIMAL_SLAUGHTER_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHT_SHOULDER() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHT_SHOULDER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHT_SLAUGHTER_LIFE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHT_SLAUGHTER_LIFE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHT_TARE() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHT_TARE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHT_TOTAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHT_TOTAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHT_TOTAL_LIFE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHT_TOTAL_LIFE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHT_TOTAL_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHT_TOTAL_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHT_TOTAL_SLAUGHTER_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHT_TOTAL_SLAUGHTER_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHT_VS_FAT() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHT_VS_FAT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHT_VS_MUSCLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHT_VS_MUSCLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHTINGFACTOR() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHTINGFACTOR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHTRATIO() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHTRATIO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHTSCHEDULE() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHTSCHEDULE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHTSCHEDULE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHTSCHEDULE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHTUNIT_GRAM() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHTUNIT_GRAM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHTUNIT_GRAM_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHTUNIT_GRAM_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHTUNIT_KILOGRAM() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHTUNIT_KILOGRAM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHTUNIT_KILOGRAM_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHTUNIT_KILOGRAM_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHTUNIT_TON() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHTUNIT_TON", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WEIGHTUNIT_TON_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_WEIGHTUNIT_TON_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WELCOME() As String
        Get
            Return ResourceManager.GetString("GENERAL_WELCOME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WITHALBEL() As String
        Get
            Return ResourceManager.GetString("GENERAL_WITHALBEL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WITHOUTLABEL() As String
        Get
            Return ResourceManager.GetString("GENERAL_WITHOUTLABEL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WITHREMARK() As String
        Get
            Return ResourceManager.GetString("GENERAL_WITHREMARK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WORKORDERNUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_WORKORDERNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WORKSHEET() As String
        Get
            Return ResourceManager.GetString("GENERAL_WORKSHEET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_WORKSTATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_WORKSTATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_X_VS_Y() As String
        Get
            Return ResourceManager.GetString("GENERAL_X_VS_Y", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_XSLTRANSFORMFILE() As String
        Get
            Return ResourceManager.GetString("GENERAL_XSLTRANSFORMFILE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_YEAR() As String
        Get
            Return ResourceManager.GetString("GENERAL_YEAR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_YEARWEEK() As String
        Get
            Return ResourceManager.GetString("GENERAL_YEARWEEK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_YES() As String
        Get
            Return ResourceManager.GetString("GENERAL_YES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ZIPCODE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ZIPCODE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ZIPCODE_CITY() As String
        Get
            Return ResourceManager.GetString("GENERAL_ZIPCODE_CITY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GUIDANCE_REPORTS_GUIDE_ANIMALLOSS_DATEFROM_BEFORE_DATEUNTIL() As String
        Get
            Return ResourceManager.GetString("GUIDANCE_REPORTS_GUIDE_ANIMALLOSS_DATEFROM_BEFORE_DATEUNTIL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HEALTH_EXCLUDE_HERDTREATMENTS() As String
        Get
            Return ResourceManager.GetString("HEALTH_EXCLUDE_HERDTREATMENTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HEALTH_EXCLUDE_HERDTREATMENTS_SHORT() As String
        Get
            Return ResourceManager.GetString("HEALTH_EXCLUDE_HERDTREATMENTS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HEALTH_EXCLUDE_INDIVIDUALTREATMENTS() As String
        Get
            Return ResourceManager.GetString("HEALTH_EXCLUDE_INDIVIDUALTREATMENTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HEALTH_EXCLUDE_INDIVIDUALTREATMENTS_SHORT() As String
        Get
            Return ResourceManager.GetString("HEALTH_EXCLUDE_INDIVIDUALTREATMENTS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HEALTHREGISTRATION_CONFIRM_REMOVEATTENTIONSALSO() As String
        Get
            Return ResourceManager.GetString("HEALTHREGISTRATION_CONFIRM_REMOVEATTENTIONSALSO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HEALTHREGISTRATION_DEVICATEDHANDLING() As String
        Get
            Return ResourceManager.GetString("HEALTHREGISTRATION_DEVICATEDHANDLING", resourceCulture)
        End Get
    End Property
End Class
