Partial Public Class Language

    Public Shared ReadOnly Property GENERAL_DRYMATTER_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_DRYMATTER_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DUPLICATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_DUPLICATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DURABILITY() As String
        Get
            Return ResourceManager.GetString("GENERAL_DURABILITY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_DVE() As String
        Get
            Return ResourceManager.GetString("GENERAL_DVE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EANCODE() As String
        Get
            Return ResourceManager.GetString("GENERAL_EANCODE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EDIT() As String
        Get
            Return ResourceManager.GetString("GENERAL_EDIT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EDIT_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_EDIT_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EGNUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_EGNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EMAIL() As String
        Get
            Return ResourceManager.GetString("GENERAL_EMAIL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EMPLOYEENAME() As String
        Get
            Return ResourceManager.GetString("GENERAL_EMPLOYEENAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EMPTY() As String
        Get
            Return ResourceManager.GetString("GENERAL_EMPTY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EMPTYLINE() As String
        Get
            Return ResourceManager.GetString("GENERAL_EMPTYLINE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ENABLED() As String
        Get
            Return ResourceManager.GetString("GENERAL_ENABLED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_END() As String
        Get
            Return ResourceManager.GetString("GENERAL_END", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_END_STATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_END_STATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ENDDATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ENDDATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ENDSTOCK() As String
        Get
            Return ResourceManager.GetString("GENERAL_ENDSTOCK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ENDTIME() As String
        Get
            Return ResourceManager.GetString("GENERAL_ENDTIME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ENDWITH() As String
        Get
            Return ResourceManager.GetString("GENERAL_ENDWITH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ENTERDISCOUNT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ENTERDISCOUNT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ENTERDISCOUNT_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ENTERDISCOUNT_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ENTERDRYMATTER_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ENTERDRYMATTER_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ENTERSTOCK_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ENTERSTOCK_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ENTERTOTAB() As String
        Get
            Return ResourceManager.GetString("GENERAL_ENTERTOTAB", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EQUALTO() As String
        Get
            Return ResourceManager.GetString("GENERAL_EQUALTO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ERRORCODE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ERRORCODE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ERRORDESCRIPTION() As String
        Get
            Return ResourceManager.GetString("GENERAL_ERRORDESCRIPTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ESTABLISHMENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ESTABLISHMENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXAMPLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXAMPLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXCEL() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXCEL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXCLUSIVE_INDIVIDUAL_TREATMENTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXCLUSIVE_INDIVIDUAL_TREATMENTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXECUTE() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXECUTE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXECUTE_DATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXECUTE_DATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXECUTE_DATETIME() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXECUTE_DATETIME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXISTING() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXISTING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXISTING_RELATIONHERD() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXISTING_RELATIONHERD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXIT() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXIT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPECTED_SLAUGHTER_AGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPECTED_SLAUGHTER_AGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPECTED_SLAUGHTER_DATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPECTED_SLAUGHTER_DATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPECTED_VALUE() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPECTED_VALUE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPECTED_VALUE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPECTED_VALUE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPIRATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPIRATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPIRATIONDATE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPIRATIONDATE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPIRATIONUSAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPIRATIONUSAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPIRATIONUSAGE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPIRATIONUSAGE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPIRED() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPIRED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPORT_AFTER_COMPLETION() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPORT_AFTER_COMPLETION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPORT_AFTER_COMPLETION_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPORT_AFTER_COMPLETION_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPORT_COUNTRY() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPORT_COUNTRY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPORT_CSV() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPORT_CSV", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPORT_DATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPORT_DATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPORT_DIGNITY() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPORT_DIGNITY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPORT_PDF() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPORT_PDF", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPORT_PRINT() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPORT_PRINT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPORT_WORTH() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPORT_WORTH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPORT_XLS() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPORT_XLS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPORTORIENTATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPORTORIENTATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPORTPROFILE() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPORTPROFILE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPORTSOURCE() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPORTSOURCE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPORTTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPORTTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXPRESSION() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXPRESSION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXTENTION_GROUP_NUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXTENTION_GROUP_NUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXTENTION_SUBGROUP_NUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXTENTION_SUBGROUP_NUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXTERNAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXTERNAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXTERNALLINKS() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXTERNALLINKS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_EXTRA() As String
        Get
            Return ResourceManager.GetString("GENERAL_EXTRA", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FACTOR() As String
        Get
            Return ResourceManager.GetString("GENERAL_FACTOR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FAILED() As String
        Get
            Return ResourceManager.GetString("GENERAL_FAILED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FAILED_TO_LOAD_PAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_FAILED_TO_LOAD_PAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FAILEDCREATINGEXPORTFILE() As String
        Get
            Return ResourceManager.GetString("GENERAL_FAILEDCREATINGEXPORTFILE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FAILEDSENDINGMAILTO() As String
        Get
            Return ResourceManager.GetString("GENERAL_FAILEDSENDINGMAILTO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FAILEDSTARTINGSUPPORTTOOL() As String
        Get
            Return ResourceManager.GetString("GENERAL_FAILEDSTARTINGSUPPORTTOOL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FARM() As String
        Get
            Return ResourceManager.GetString("GENERAL_FARM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FARMER() As String
        Get
            Return ResourceManager.GetString("GENERAL_FARMER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FARMERS() As String
        Get
            Return ResourceManager.GetString("GENERAL_FARMERS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FARMS() As String
        Get
            Return ResourceManager.GetString("GENERAL_FARMS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FAT() As String
        Get
            Return ResourceManager.GetString("GENERAL_FAT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FAT_VS_MUSCLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_FAT_VS_MUSCLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FATTENED() As String
        Get
            Return ResourceManager.GetString("GENERAL_FATTENED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FATTHICKNESS() As String
        Get
            Return ResourceManager.GetString("GENERAL_FATTHICKNESS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FATTHICKNESS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_FATTHICKNESS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FATTING_DURATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_FATTING_DURATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FATTING_PERIOD() As String
        Get
            Return ResourceManager.GetString("GENERAL_FATTING_PERIOD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FAX() As String
        Get
            Return ResourceManager.GetString("GENERAL_FAX", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FEBRUARY() As String
        Get
            Return ResourceManager.GetString("GENERAL_FEBRUARY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FEBRUARY_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_FEBRUARY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FEDIS() As String
        Get
            Return ResourceManager.GetString("GENERAL_FEDIS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FEED() As String
        Get
            Return ResourceManager.GetString("GENERAL_FEED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FEED_CHARTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_FEED_CHARTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FEEDING() As String
        Get
            Return ResourceManager.GetString("GENERAL_FEEDING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FEEDINGS_CUMULATIVE() As String
        Get
            Return ResourceManager.GetString("GENERAL_FEEDINGS_CUMULATIVE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FEEDINGS_PER_DAY() As String
        Get
            Return ResourceManager.GetString("GENERAL_FEEDINGS_PER_DAY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FEEDINGS_PER_FEEDING() As String
        Get
            Return ResourceManager.GetString("GENERAL_FEEDINGS_PER_FEEDING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FEEDINGSPERDAY() As String
        Get
            Return ResourceManager.GetString("GENERAL_FEEDINGSPERDAY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FEEDORDER() As String
        Get
            Return ResourceManager.GetString("GENERAL_FEEDORDER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FEEDSCHEDULE() As String
        Get
            Return ResourceManager.GetString("GENERAL_FEEDSCHEDULE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FEEDSCHEDULE_INPUT() As String
        Get
            Return ResourceManager.GetString("GENERAL_FEEDSCHEDULE_INPUT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FEEDSCHEDULE_LISTINPUT() As String
        Get
            Return ResourceManager.GetString("GENERAL_FEEDSCHEDULE_LISTINPUT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FEEDSCHEDULE_LISTINPUT_PERCENTAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_FEEDSCHEDULE_LISTINPUT_PERCENTAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FEEDSCHEDULES() As String
        Get
            Return ResourceManager.GetString("GENERAL_FEEDSCHEDULES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FEEDSTOCK() As String
        Get
            Return ResourceManager.GetString("GENERAL_FEEDSTOCK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FEEDTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_FEEDTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FEEDUSAGE_BYARTICLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_FEEDUSAGE_BYARTICLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FEEDUSAGE_CUMULATIVE() As String
        Get
            Return ResourceManager.GetString("GENERAL_FEEDUSAGE_CUMULATIVE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FEEDUSAGE_FEEDING() As String
        Get
            Return ResourceManager.GetString("GENERAL_FEEDUSAGE_FEEDING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FIDIN() As String
        Get
            Return ResourceManager.GetString("GENERAL_FIDIN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FIELD() As String
        Get
            Return ResourceManager.GetString("GENERAL_FIELD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FIELD_REQUIREMENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_FIELD_REQUIREMENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FIELDS() As String
        Get
            Return ResourceManager.GetString("GENERAL_FIELDS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FIELDTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_FIELDTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FIELDTYPES() As String
        Get
            Return ResourceManager.GetString("GENERAL_FIELDTYPES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FILEFORMAT() As String
        Get
            Return ResourceManager.GetString("GENERAL_FILEFORMAT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FILENAME() As String
        Get
            Return ResourceManager.GetString("GENERAL_FILENAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FILTER() As String
        Get
            Return ResourceManager.GetString("GENERAL_FILTER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FILTERTOWIDE() As String
        Get
            Return ResourceManager.GetString("GENERAL_FILTERTOWIDE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FINAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_FINAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FINANCIAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_FINANCIAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FINDING() As String
        Get
            Return ResourceManager.GetString("GENERAL_FINDING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FINDING_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_FINDING_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FINE() As String
        Get
            Return ResourceManager.GetString("GENERAL_FINE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FINISH() As String
        Get
            Return ResourceManager.GetString("GENERAL_FINISH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FIRST_MILK_DATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_FIRST_MILK_DATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FIRST_NURSING_DATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_FIRST_NURSING_DATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FIRSTARRIVAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_FIRSTARRIVAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FIRSTARRIVAL_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_FIRSTARRIVAL_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FIRSTDELIVERYDATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_FIRSTDELIVERYDATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FIRSTNAME() As String
        Get
            Return ResourceManager.GetString("GENERAL_FIRSTNAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FIRSTTREATMENTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_FIRSTTREATMENTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FIXEDLENGTH() As String
        Get
            Return ResourceManager.GetString("GENERAL_FIXEDLENGTH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FIXEDNUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_FIXEDNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FLAG_TYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_FLAG_TYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FOR() As String
        Get
            Return ResourceManager.GetString("GENERAL_FOR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FORGOT() As String
        Get
            Return ResourceManager.GetString("GENERAL_FORGOT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FORMAT() As String
        Get
            Return ResourceManager.GetString("GENERAL_FORMAT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FORMATVALUE() As String
        Get
            Return ResourceManager.GetString("GENERAL_FORMATVALUE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FORMULA() As String
        Get
            Return ResourceManager.GetString("GENERAL_FORMULA", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FORWARD() As String
        Get
            Return ResourceManager.GetString("GENERAL_FORWARD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FREEZE() As String
        Get
            Return ResourceManager.GetString("GENERAL_FREEZE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FREEZEDATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_FREEZEDATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FRIDAY() As String
        Get
            Return ResourceManager.GetString("GENERAL_FRIDAY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FRIDAY_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_FRIDAY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FROM() As String
        Get
            Return ResourceManager.GetString("GENERAL_FROM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FROMPRESENTANIMALS() As String
        Get
            Return ResourceManager.GetString("GENERAL_FROMPRESENTANIMALS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FULLSCREEN() As String
        Get
            Return ResourceManager.GetString("GENERAL_FULLSCREEN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_FUNCTIONS() As String
        Get
            Return ResourceManager.GetString("GENERAL_FUNCTIONS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_GENDER() As String
        Get
            Return ResourceManager.GetString("GENERAL_GENDER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_GENDER_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_GENDER_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_GENDERFEMALE() As String
        Get
            Return ResourceManager.GetString("GENERAL_GENDERFEMALE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_GENDERMALE() As String
        Get
            Return ResourceManager.GetString("GENERAL_GENDERMALE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_GENDERMALE_PERC() As String
        Get
            Return ResourceManager.GetString("GENERAL_GENDERMALE_PERC", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_GENDEROTHER() As String
        Get
            Return ResourceManager.GetString("GENERAL_GENDEROTHER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_GENERAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_GENERAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_GENERATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_GENERATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_GOOGLETRACKINGCODE() As String
        Get
            Return ResourceManager.GetString("GENERAL_GOOGLETRACKINGCODE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_GOTO_TOP() As String
        Get
            Return ResourceManager.GetString("GENERAL_GOTO_TOP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_GOVERNMENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_GOVERNMENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_GROUP() As String
        Get
            Return ResourceManager.GetString("GENERAL_GROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_GROUP_TREATMENTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_GROUP_TREATMENTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_GROUPING() As String
        Get
            Return ResourceManager.GetString("GENERAL_GROUPING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_GROUPS() As String
        Get
            Return ResourceManager.GetString("GENERAL_GROUPS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_GROWTH() As String
        Get
            Return ResourceManager.GetString("GENERAL_GROWTH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_GUIDANCE() As String
        Get
            Return ResourceManager.GetString("GENERAL_GUIDANCE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_GUIDE() As String
        Get
            Return ResourceManager.GetString("GENERAL_GUIDE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_GUIDES() As String
        Get
            Return ResourceManager.GetString("GENERAL_GUIDES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HAIR_COLOR() As String
        Get
            Return ResourceManager.GetString("GENERAL_HAIR_COLOR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HAIR_COLOR_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_HAIR_COLOR_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HALFYEAR() As String
        Get
            Return ResourceManager.GetString("GENERAL_HALFYEAR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HANDLING() As String
        Get
            Return ResourceManager.GetString("GENERAL_HANDLING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HEADER() As String
        Get
            Return ResourceManager.GetString("GENERAL_HEADER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HEADERROWS() As String
        Get
            Return ResourceManager.GetString("GENERAL_HEADERROWS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HEALTH() As String
        Get
            Return ResourceManager.GetString("GENERAL_HEALTH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HEALTHPROBLEM() As String
        Get
            Return ResourceManager.GetString("GENERAL_HEALTHPROBLEM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HEALTHPROBLEM_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_HEALTHPROBLEM_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HEALTHPROBLEMS() As String
        Get
            Return ResourceManager.GetString("GENERAL_HEALTHPROBLEMS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HEALTHREGISTATION_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_HEALTHREGISTATION_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HEALTHREGISTRATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_HEALTHREGISTRATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HEALTHREGISTRATION_MEDIUM() As String
        Get
            Return ResourceManager.GetString("GENERAL_HEALTHREGISTRATION_MEDIUM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HEALTHREGISTRATION_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_HEALTHREGISTRATION_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HEALTHSTATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_HEALTHSTATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HEALTHY() As String
        Get
            Return ResourceManager.GetString("GENERAL_HEALTHY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HEALTHY_PERC() As String
        Get
            Return ResourceManager.GetString("GENERAL_HEALTHY_PERC", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HELP() As String
        Get
            Return ResourceManager.GetString("GENERAL_HELP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HEMOGLOBINE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_HEMOGLOBINE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HERD() As String
        Get
            Return ResourceManager.GetString("GENERAL_HERD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HERD_TREATMENTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_HERD_TREATMENTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HERD_TREATMENTS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_HERD_TREATMENTS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HERDCALCULATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_HERDCALCULATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HERDCALCULATION_PART() As String
        Get
            Return ResourceManager.GetString("GENERAL_HERDCALCULATION_PART", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HERDCODE() As String
        Get
            Return ResourceManager.GetString("GENERAL_HERDCODE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_HERDDESCRIPTION() As String
        Get
            Return ResourceManager.GetString("GENERAL_HERDDESCRIPTION", resourceCulture)
        End Get
    End Property
End Class
