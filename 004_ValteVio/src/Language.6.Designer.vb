Partial Public Class Language

    Public Shared ReadOnly Property GENERAL_MAILADDRESS() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAILADDRESS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MAILADDRESSES() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAILADDRESSES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MAILADDRESSTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAILADDRESSTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MAILALIAS() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAILALIAS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MAILBOX() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAILBOX", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MAINGROUP() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAINGROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MAINPART() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAINPART", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MANAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_MANAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MANUAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_MANUAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MANUFACTURER() As String
        Get
            Return ResourceManager.GetString("GENERAL_MANUFACTURER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MARCH() As String
        Get
            Return ResourceManager.GetString("GENERAL_MARCH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MARCH_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_MARCH_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MAX_EXECUTIONTIME() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAX_EXECUTIONTIME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MAX_NUMBEROF() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAX_NUMBEROF", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MAXIMUM() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAXIMUM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MAXIMUM_DATE_FROM() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAXIMUM_DATE_FROM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MAXIMUM_LENGTH() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAXIMUM_LENGTH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MAXIMUM_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAXIMUM_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MAXIMUMDEVIATIONEXCEEDED() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAXIMUMDEVIATIONEXCEEDED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MAY() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MAY_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_MAY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MEASURE_FIRST() As String
        Get
            Return ResourceManager.GetString("GENERAL_MEASURE_FIRST", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MEASURE_SECOND() As String
        Get
            Return ResourceManager.GetString("GENERAL_MEASURE_SECOND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MEASURE_THIRD() As String
        Get
            Return ResourceManager.GetString("GENERAL_MEASURE_THIRD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MEASUREMENT_DATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_MEASUREMENT_DATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MEASURES() As String
        Get
            Return ResourceManager.GetString("GENERAL_MEASURES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MEAT_PERC_BELLY() As String
        Get
            Return ResourceManager.GetString("GENERAL_MEAT_PERC_BELLY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MEAT_QUALITY() As String
        Get
            Return ResourceManager.GetString("GENERAL_MEAT_QUALITY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MEATPERCENTAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_MEATPERCENTAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MEATPERCENTAGE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_MEATPERCENTAGE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MEATPERCENTAGE_VS_SLAUGHTERTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_MEATPERCENTAGE_VS_SLAUGHTERTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MEATPERCENTAGE_VS_WEIGHT() As String
        Get
            Return ResourceManager.GetString("GENERAL_MEATPERCENTAGE_VS_WEIGHT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MEDICINE() As String
        Get
            Return ResourceManager.GetString("GENERAL_MEDICINE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MEDICINE_STOCK() As String
        Get
            Return ResourceManager.GetString("GENERAL_MEDICINE_STOCK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MEDICINEOTHER() As String
        Get
            Return ResourceManager.GetString("GENERAL_MEDICINEOTHER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MEDICINES() As String
        Get
            Return ResourceManager.GetString("GENERAL_MEDICINES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MEDICINEUSAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_MEDICINEUSAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MEDICINEUSAGE_PER_TREATMENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_MEDICINEUSAGE_PER_TREATMENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MEMORY() As String
        Get
            Return ResourceManager.GetString("GENERAL_MEMORY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MENU() As String
        Get
            Return ResourceManager.GetString("GENERAL_MENU", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MESSAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_MESSAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MESSAGE_SEND() As String
        Get
            Return ResourceManager.GetString("GENERAL_MESSAGE_SEND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MESSAGELEVEL() As String
        Get
            Return ResourceManager.GetString("GENERAL_MESSAGELEVEL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MESSAGEPROCESSING() As String
        Get
            Return ResourceManager.GetString("GENERAL_MESSAGEPROCESSING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MESSAGERULE() As String
        Get
            Return ResourceManager.GetString("GENERAL_MESSAGERULE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MESSAGES() As String
        Get
            Return ResourceManager.GetString("GENERAL_MESSAGES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MESSAGETYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_MESSAGETYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_METHOD() As String
        Get
            Return ResourceManager.GetString("GENERAL_METHOD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_METHODS() As String
        Get
            Return ResourceManager.GetString("GENERAL_METHODS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MIDDLENAME() As String
        Get
            Return ResourceManager.GetString("GENERAL_MIDDLENAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MIDDLENAME_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_MIDDLENAME_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MILKPRODUCT() As String
        Get
            Return ResourceManager.GetString("GENERAL_MILKPRODUCT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MILKPRODUCT_CUMULATIVE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_MILKPRODUCT_CUMULATIVE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MILKPRODUCT_DAY_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_MILKPRODUCT_DAY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MILKPRODUCT_FEEDING_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_MILKPRODUCT_FEEDING_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MILKSUBSTITUTE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_MILKSUBSTITUTE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MINLNV() As String
        Get
            Return ResourceManager.GetString("GENERAL_MINLNV", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MINLNV_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_MINLNV_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MINLNVUBN() As String
        Get
            Return ResourceManager.GetString("GENERAL_MINLNVUBN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MINUTES() As String
        Get
            Return ResourceManager.GetString("GENERAL_MINUTES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MOBILE() As String
        Get
            Return ResourceManager.GetString("GENERAL_MOBILE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MODULE() As String
        Get
            Return ResourceManager.GetString("GENERAL_MODULE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MODULES() As String
        Get
            Return ResourceManager.GetString("GENERAL_MODULES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MONDAY() As String
        Get
            Return ResourceManager.GetString("GENERAL_MONDAY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MONDAY_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_MONDAY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MONITOR() As String
        Get
            Return ResourceManager.GetString("GENERAL_MONITOR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MONTH() As String
        Get
            Return ResourceManager.GetString("GENERAL_MONTH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MONTH_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_MONTH_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MONTHS() As String
        Get
            Return ResourceManager.GetString("GENERAL_MONTHS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MONTHS_DAYS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_MONTHS_DAYS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MOTHER() As String
        Get
            Return ResourceManager.GetString("GENERAL_MOTHER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MOTHER_GENETIC() As String
        Get
            Return ResourceManager.GetString("GENERAL_MOTHER_GENETIC", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MOTHER_NOURISH() As String
        Get
            Return ResourceManager.GetString("GENERAL_MOTHER_NOURISH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MOVEMENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_MOVEMENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MOVEMENT_ARRIVAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_MOVEMENT_ARRIVAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MOVEMENT_BIRTH() As String
        Get
            Return ResourceManager.GetString("GENERAL_MOVEMENT_BIRTH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MOVEMENT_DEAD() As String
        Get
            Return ResourceManager.GetString("GENERAL_MOVEMENT_DEAD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MOVEMENT_EXPORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_MOVEMENT_EXPORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MOVEMENT_IMPORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_MOVEMENT_IMPORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MOVEMENT_REMOVAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_MOVEMENT_REMOVAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MOVEMENTGROUPS() As String
        Get
            Return ResourceManager.GetString("GENERAL_MOVEMENTGROUPS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MOVEMENTTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_MOVEMENTTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MOVETOOTHERHERD() As String
        Get
            Return ResourceManager.GetString("GENERAL_MOVETOOTHERHERD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MOVETOOTHERHERD_OK() As String
        Get
            Return ResourceManager.GetString("GENERAL_MOVETOOTHERHERD_OK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MULTIPLEITEMSFOUNDBY() As String
        Get
            Return ResourceManager.GetString("GENERAL_MULTIPLEITEMSFOUNDBY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MUSCLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_MUSCLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MUSCLETHICKNESS() As String
        Get
            Return ResourceManager.GetString("GENERAL_MUSCLETHICKNESS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_MUSCLETHICKNESS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_MUSCLETHICKNESS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NAME() As String
        Get
            Return ResourceManager.GetString("GENERAL_NAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NAVIGATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_NAVIGATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NEGATIVEDELIVERIES() As String
        Get
            Return ResourceManager.GetString("GENERAL_NEGATIVEDELIVERIES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NEGATIVEDELIVERIES_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_NEGATIVEDELIVERIES_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NEW() As String
        Get
            Return ResourceManager.GetString("GENERAL_NEW", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NEWHERD() As String
        Get
            Return ResourceManager.GetString("GENERAL_NEWHERD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NEXT() As String
        Get
            Return ResourceManager.GetString("GENERAL_NEXT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NEXT_EXECUTION() As String
        Get
            Return ResourceManager.GetString("GENERAL_NEXT_EXECUTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NO() As String
        Get
            Return ResourceManager.GetString("GENERAL_NO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NO_ORDER() As String
        Get
            Return ResourceManager.GetString("GENERAL_NO_ORDER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NO_ORDER_FOUND() As String
        Get
            Return ResourceManager.GetString("GENERAL_NO_ORDER_FOUND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NO_REMARK() As String
        Get
            Return ResourceManager.GetString("GENERAL_NO_REMARK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NOADMINISTRATIVECOMPANYSET() As String
        Get
            Return ResourceManager.GetString("GENERAL_NOADMINISTRATIVECOMPANYSET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NOANIMALLOSS() As String
        Get
            Return ResourceManager.GetString("GENERAL_NOANIMALLOSS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NOANIMALSPRESENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_NOANIMALSPRESENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NOCOMPANYLINKED() As String
        Get
            Return ResourceManager.GetString("GENERAL_NOCOMPANYLINKED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NODATAFOUND() As String
        Get
            Return ResourceManager.GetString("GENERAL_NODATAFOUND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NODATAFOUNDBY() As String
        Get
            Return ResourceManager.GetString("GENERAL_NODATAFOUNDBY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NODATAFOUNDFOR() As String
        Get
            Return ResourceManager.GetString("GENERAL_NODATAFOUNDFOR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NOFEEDSCHEDULESET() As String
        Get
            Return ResourceManager.GetString("GENERAL_NOFEEDSCHEDULESET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NOHERDBYANIMAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_NOHERDBYANIMAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NOITEMSELECTED() As String
        Get
            Return ResourceManager.GetString("GENERAL_NOITEMSELECTED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NONE() As String
        Get
            Return ResourceManager.GetString("GENERAL_NONE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NOPLANBYHERD() As String
        Get
            Return ResourceManager.GetString("GENERAL_NOPLANBYHERD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NOPRODUCTIONSYSTEM() As String
        Get
            Return ResourceManager.GetString("GENERAL_NOPRODUCTIONSYSTEM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NORELALATIONHERD() As String
        Get
            Return ResourceManager.GetString("GENERAL_NORELALATIONHERD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NORM_IRON() As String
        Get
            Return ResourceManager.GetString("GENERAL_NORM_IRON", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NORM_IRON_INJECTION() As String
        Get
            Return ResourceManager.GetString("GENERAL_NORM_IRON_INJECTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NOSTARTDATEFOUND() As String
        Get
            Return ResourceManager.GetString("GENERAL_NOSTARTDATEFOUND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NOT_REPORTED() As String
        Get
            Return ResourceManager.GetString("GENERAL_NOT_REPORTED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NOTACCEPTED() As String
        Get
            Return ResourceManager.GetString("GENERAL_NOTACCEPTED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NOTE() As String
        Get
            Return ResourceManager.GetString("GENERAL_NOTE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NOTES() As String
        Get
            Return ResourceManager.GetString("GENERAL_NOTES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NOTIFICATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_NOTIFICATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NOTIFICATIONLEVEL() As String
        Get
            Return ResourceManager.GetString("GENERAL_NOTIFICATIONLEVEL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NOTIFICATIONPART() As String
        Get
            Return ResourceManager.GetString("GENERAL_NOTIFICATIONPART", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NOTIFICATIONRULE() As String
        Get
            Return ResourceManager.GetString("GENERAL_NOTIFICATIONRULE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NOVEMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_NOVEMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NOVEMBER_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_NOVEMBER_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_NUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NUMBER_HAS_TO_BE_ENTERED() As String
        Get
            Return ResourceManager.GetString("GENERAL_NUMBER_HAS_TO_BE_ENTERED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NUMBER_OF_ANIMALS() As String
        Get
            Return ResourceManager.GetString("GENERAL_NUMBER_OF_ANIMALS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NUMBEROF() As String
        Get
            Return ResourceManager.GetString("GENERAL_NUMBEROF", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NUMBEROF_ANIMALS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_NUMBEROF_ANIMALS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NUMBEROF_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_NUMBEROF_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NUMBEROF_TREATMENTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_NUMBEROF_TREATMENTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NUMBEROF_TREATMENTS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_NUMBEROF_TREATMENTS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NUMERIC() As String
        Get
            Return ResourceManager.GetString("GENERAL_NUMERIC", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_NUTRITIONAL_VALUES() As String
        Get
            Return ResourceManager.GetString("GENERAL_NUTRITIONAL_VALUES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_OCTOBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_OCTOBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_OCTOBER_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_OCTOBER_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_OEB() As String
        Get
            Return ResourceManager.GetString("GENERAL_OEB", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_OFF() As String
        Get
            Return ResourceManager.GetString("GENERAL_OFF", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_OFFLINE() As String
        Get
            Return ResourceManager.GetString("GENERAL_OFFLINE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_OK() As String
        Get
            Return ResourceManager.GetString("GENERAL_OK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ON() As String
        Get
            Return ResourceManager.GetString("GENERAL_ON", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ONFARM_DAYS() As String
        Get
            Return ResourceManager.GetString("GENERAL_ONFARM_DAYS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ONFARM_DAYS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ONFARM_DAYS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ONFARM_WEEKS() As String
        Get
            Return ResourceManager.GetString("GENERAL_ONFARM_WEEKS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ONFARM_WEEKS_DAYS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ONFARM_WEEKS_DAYS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ONFARM_WEEKS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ONFARM_WEEKS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ONLINE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ONLINE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ONLY_ANTIBIOTICS() As String
        Get
            Return ResourceManager.GetString("GENERAL_ONLY_ANTIBIOTICS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ONLY_STOCK_NOTZERO() As String
        Get
            Return ResourceManager.GetString("GENERAL_ONLY_STOCK_NOTZERO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_OR() As String
        Get
            Return ResourceManager.GetString("GENERAL_OR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORDER() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORDER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORDER_AUTOMATIC_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORDER_AUTOMATIC_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORDER_V2() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORDER_V2", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORDERALREADYCOMPLETED() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORDERALREADYCOMPLETED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORDERDATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORDERDATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORDERED() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORDERED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORDERLINE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORDERLINE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORDERLINEALREADYUSED() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORDERLINEALREADYUSED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORDERLIST() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORDERLIST", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORDERNOTAVAILABLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORDERNOTAVAILABLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORDERNUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORDERNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORDERORDEPENDENCIESINUSE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORDERORDEPENDENCIESINUSE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORDERS() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORDERS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORDERSTATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORDERSTATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORDERTAGS() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORDERTAGS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORDERTAGS_ALREADY_ORDERED() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORDERTAGS_ALREADY_ORDERED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORDERTAGS_RVO() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORDERTAGS_RVO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORDERTAGS_RVO_CONFIRM() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORDERTAGS_RVO_CONFIRM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORIENTATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORIENTATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORIGIN() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORIGIN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORIGIN_DESTINATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORIGIN_DESTINATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORIGIN_DESTINATION_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORIGIN_DESTINATION_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORIGINATOR() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORIGINATOR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORIGINCOUNTRY() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORIGINCOUNTRY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ORIGINCOUNTRY_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ORIGINCOUNTRY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_OTHER() As String
        Get
            Return ResourceManager.GetString("GENERAL_OTHER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_OUTFRONT() As String
        Get
            Return ResourceManager.GetString("GENERAL_OUTFRONT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_OUTGOING() As String
        Get
            Return ResourceManager.GetString("GENERAL_OUTGOING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_OUTSTANDING() As String
        Get
            Return ResourceManager.GetString("GENERAL_OUTSTANDING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_OVERVIEW() As String
        Get
            Return ResourceManager.GetString("GENERAL_OVERVIEW", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_OVERVIEWS() As String
        Get
            Return ResourceManager.GetString("GENERAL_OVERVIEWS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PACKAGING() As String
        Get
            Return ResourceManager.GetString("GENERAL_PACKAGING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PACKAGING_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_PACKAGING_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PACKAGINGGROUP() As String
        Get
            Return ResourceManager.GetString("GENERAL_PACKAGINGGROUP", resourceCulture)
        End Get
    End Property

End Class
