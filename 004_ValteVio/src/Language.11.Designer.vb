Partial Public Class Language

    Public Shared ReadOnly Property REPORT_FARMREGISTER_ID_CODE_MOTHER() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_ID_CODE_MOTHER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_KEPT3YEARD() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_KEPT3YEARD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_M_F() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_M_F", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_NAME_OF_THE_INSPECTOR() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_NAME_OF_THE_INSPECTOR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_ORIGIN() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_ORIGIN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_REMARKS() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_REMARKS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_REMOVAL() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_REMOVAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_REMOVAL_DATA() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_REMOVAL_DATA", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_REPORTING_DATE() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_REPORTING_DATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_REPORTING_DATE_SHORT() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_REPORTING_DATE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_SIGNATURE_INSPECTOR() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_SIGNATURE_INSPECTOR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_STABLE_ADDRESS() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_STABLE_ADDRESS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_TITLE() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_TITLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_TITLE_SHORT() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_TITLE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_ZIPCODE_CITY_SHORT() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_ZIPCODE_CITY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMSCANLIST_TITLE() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMSCANLIST_TITLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REQUEST_FAILED_FARMREQUIRED() As String
        Get
            Return ResourceManager.GetString("REQUEST_FAILED_FARMREQUIRED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REQUEST_FAILED_NOFARMERLEVELFOUND() As String
        Get
            Return ResourceManager.GetString("REQUEST_FAILED_NOFARMERLEVELFOUND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ADMINISTRATIVESHARED() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ADMINISTRATIVESHARED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ANIMAL_REMARK_LOSSREASON() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ANIMAL_REMARK_LOSSREASON", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ANIMAL_REMARK_PREMATURE_DISCHARGE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ANIMAL_REMARK_PREMATURE_DISCHARGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ANIMAL_REMARK_REMARK() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ANIMAL_REMARK_REMARK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ANIMAL_REMARK_USABLEFOR() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ANIMAL_REMARK_USABLEFOR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ARTICLE_ALREADY_LINKED() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ARTICLE_ALREADY_LINKED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ARTICLE_ARTICLE_DEFAULTDRYMATTER() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ARTICLE_ARTICLE_DEFAULTDRYMATTER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ARTICLE_ARTICLE_DEFAULTVEVI() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ARTICLE_ARTICLE_DEFAULTVEVI", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ARTICLE_ARTICLE_ENTERDRYMATTER() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ARTICLE_ARTICLE_ENTERDRYMATTER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ARTICLE_ARTICLE_ENTERSTOCK() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ARTICLE_ARTICLE_ENTERSTOCK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ARTICLE_ARTICLE_MILKSUBSTITUTE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ARTICLE_ARTICLE_MILKSUBSTITUTE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ARTICLE_ARTICLE_MILKSUBSTITUTE_FAILED() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ARTICLE_ARTICLE_MILKSUBSTITUTE_FAILED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ARTICLE_ARTICLE_PACKAGINGNAME() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ARTICLE_ARTICLE_PACKAGINGNAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ARTICLE_ARTICLE_PACKAGINGQUANTITY() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ARTICLE_ARTICLE_PACKAGINGQUANTITY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ARTICLE_ARTICLE_PACKAGINGUNIT() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ARTICLE_ARTICLE_PACKAGINGUNIT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ARTICLE_ARTICLE_PRICEPER100KG() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ARTICLE_ARTICLE_PRICEPER100KG", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ARTICLE_ARTICLE_USEARTICLE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ARTICLE_ARTICLE_USEARTICLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_CANCEL_CONFIRM() As String
        Get
            Return ResourceManager.GetString("SETTINGS_CANCEL_CONFIRM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_CHANGEANIMALDETAIL() As String
        Get
            Return ResourceManager.GetString("SETTINGS_CHANGEANIMALDETAIL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ENTERANIMALREMARKAFTERSCAN() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ENTERANIMALREMARKAFTERSCAN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ENTEREMPLOYEENAME() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ENTEREMPLOYEENAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ENTERGROUPCODE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ENTERGROUPCODE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ENTERGROUPDESCRIPTION() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ENTERGROUPDESCRIPTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ENTERHERDCODE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ENTERHERDCODE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ENTERNUMBERANIMALSPRESENT() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ENTERNUMBERANIMALSPRESENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ENTERRELATIONNAME() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ENTERRELATIONNAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ENTERRELATIONNUMBER() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ENTERRELATIONNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ENTERSECTION() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ENTERSECTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ENTERSERIALNUMBER() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ENTERSERIALNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ENTERSTABLE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ENTERSTABLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ENTERSTABLENUMERIC() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ENTERSTABLENUMERIC", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ENTERSTABLEREQUIRED() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ENTERSTABLEREQUIRED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ENTERWEEKNUMBER() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ENTERWEEKNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ENTERWORKORDERNUMBER() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ENTERWORKORDERNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_FEED_DELIVERIES_OUTSIDE_ACTIVE_PERIOD() As String
        Get
            Return ResourceManager.GetString("SETTINGS_FEED_DELIVERIES_OUTSIDE_ACTIVE_PERIOD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_GENERAL() As String
        Get
            Return ResourceManager.GetString("SETTINGS_GENERAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_GROUP() As String
        Get
            Return ResourceManager.GetString("SETTINGS_GROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_GROUPDETAIL() As String
        Get
            Return ResourceManager.GetString("SETTINGS_GROUPDETAIL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_GROUPITEM() As String
        Get
            Return ResourceManager.GetString("SETTINGS_GROUPITEM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_GROUPITEMDETAILS() As String
        Get
            Return ResourceManager.GetString("SETTINGS_GROUPITEMDETAILS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_GROUPITEMOVERVIEW() As String
        Get
            Return ResourceManager.GetString("SETTINGS_GROUPITEMOVERVIEW", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_GROUPOVERVIEW() As String
        Get
            Return ResourceManager.GetString("SETTINGS_GROUPOVERVIEW", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_GUIDANCE_FEEDINGINLOSS() As String
        Get
            Return ResourceManager.GetString("SETTINGS_GUIDANCE_FEEDINGINLOSS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_GUIDANCE_MILKPRODUCTSTANDARD() As String
        Get
            Return ResourceManager.GetString("SETTINGS_GUIDANCE_MILKPRODUCTSTANDARD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_GUIDANCE_RELATIONHERDHISTORY() As String
        Get
            Return ResourceManager.GetString("SETTINGS_GUIDANCE_RELATIONHERDHISTORY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_GUIDANCE_RELATIONHERDHISTORYINDAYS() As String
        Get
            Return ResourceManager.GetString("SETTINGS_GUIDANCE_RELATIONHERDHISTORYINDAYS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_GUIDANCE_RELATIONSETTINGS_FIRSTDAYOFTHEWEEK() As String
        Get
            Return ResourceManager.GetString("SETTINGS_GUIDANCE_RELATIONSETTINGS_FIRSTDAYOFTHEWEEK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_GUIDANCE_WEEKSHEETPART_ISACTION() As String
        Get
            Return ResourceManager.GetString("SETTINGS_GUIDANCE_WEEKSHEETPART_ISACTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_GUIDANCE_WEEKSHEETPART_ISSTEP() As String
        Get
            Return ResourceManager.GetString("SETTINGS_GUIDANCE_WEEKSHEETPART_ISSTEP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_HERDCALCULATION_COSTCOPY() As String
        Get
            Return ResourceManager.GetString("SETTINGS_HERDCALCULATION_COSTCOPY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_HERDCALCULATION_FEEDCOPY() As String
        Get
            Return ResourceManager.GetString("SETTINGS_HERDCALCULATION_FEEDCOPY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_INVALID_VALUES() As String
        Get
            Return ResourceManager.GetString("SETTINGS_INVALID_VALUES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ITEM_NOTFOUND() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ITEM_NOTFOUND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_KEYNUMBERREPORTITEM_CUSTOMTITLEREQUIRESSINGLEKEYNUMBER() As String
        Get
            Return ResourceManager.GetString("SETTINGS_KEYNUMBERREPORTITEM_CUSTOMTITLEREQUIRESSINGLEKEYNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_LANGUAGE_NOUSERFOUND() As String
        Get
            Return ResourceManager.GetString("SETTINGS_LANGUAGE_NOUSERFOUND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_LOGON_PASSWORD_CURRENTPASSWORD() As String
        Get
            Return ResourceManager.GetString("SETTINGS_LOGON_PASSWORD_CURRENTPASSWORD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_LOGON_PASSWORD_FAILED_CURRENTINCORRECT() As String
        Get
            Return ResourceManager.GetString("SETTINGS_LOGON_PASSWORD_FAILED_CURRENTINCORRECT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_LOGON_PASSWORD_FAILED_NOMATCH() As String
        Get
            Return ResourceManager.GetString("SETTINGS_LOGON_PASSWORD_FAILED_NOMATCH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_LOGON_PASSWORD_NEWPASSWORD() As String
        Get
            Return ResourceManager.GetString("SETTINGS_LOGON_PASSWORD_NEWPASSWORD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_LOGON_PASSWORD_REPEATNEWPASSWORD() As String
        Get
            Return ResourceManager.GetString("SETTINGS_LOGON_PASSWORD_REPEATNEWPASSWORD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_LOGON_PASSWORD_REPEATPASSWORD() As String
        Get
            Return ResourceManager.GetString("SETTINGS_LOGON_PASSWORD_REPEATPASSWORD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_MAINGROUP_NOTFOUND() As String
        Get
            Return ResourceManager.GetString("SETTINGS_MAINGROUP_NOTFOUND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_NODEFAULT_MAILADRESS() As String
        Get
            Return ResourceManager.GetString("SETTINGS_NODEFAULT_MAILADRESS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_NODEFAULTPOSTMASTERFOUND() As String
        Get
            Return ResourceManager.GetString("SETTINGS_NODEFAULTPOSTMASTERFOUND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ORDERDELIVERYDATE_DATEEXISTS() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ORDERDELIVERYDATE_DATEEXISTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_ORDERDELIVERYDATE_DATEPAST() As String
        Get
            Return ResourceManager.GetString("SETTINGS_ORDERDELIVERYDATE_DATEPAST", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_PERSONALSETTINGS() As String
        Get
            Return ResourceManager.GetString("SETTINGS_PERSONALSETTINGS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_PERSONALSETTINGS_MYPROFILE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_PERSONALSETTINGS_MYPROFILE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_PERSONALSETTINGS_REPORT() As String
        Get
            Return ResourceManager.GetString("SETTINGS_PERSONALSETTINGS_REPORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_PRINTLAYOUT() As String
        Get
            Return ResourceManager.GetString("SETTINGS_PRINTLAYOUT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_PROFILE_INFORMATION_FAILED_INCORRECTFILE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_PROFILE_INFORMATION_FAILED_INCORRECTFILE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_PROFILE_INFORMATION_NOTE_VISIBLEBY() As String
        Get
            Return ResourceManager.GetString("SETTINGS_PROFILE_INFORMATION_NOTE_VISIBLEBY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_PROFILE_MAILADRESDEFAULTONCE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_PROFILE_MAILADRESDEFAULTONCE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_PROFILE_SETUPCOMPLETE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_PROFILE_SETUPCOMPLETE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_RELATIONHERD_WEEKSHEETSENABLEDYN() As String
        Get
            Return ResourceManager.GetString("SETTINGS_RELATIONHERD_WEEKSHEETSENABLEDYN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_RELATIONISUBN() As String
        Get
            Return ResourceManager.GetString("SETTINGS_RELATIONISUBN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_RELATIONNUMBERNOTCHANGEABLE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_RELATIONNUMBERNOTCHANGEABLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SERIALNUMBERFILLOUT() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SERIALNUMBERFILLOUT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SERIALNUMBERISSUBSEQUENCE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SERIALNUMBERISSUBSEQUENCE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SETUP() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SETUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SHOWANIMALAGEDAYS() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SHOWANIMALAGEDAYS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SHOWANIMALGROUP() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SHOWANIMALGROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SHOWANIMALPREVIOUSEAGGREGATION() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SHOWANIMALPREVIOUSEAGGREGATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SHOWANIMALSENDCODE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SHOWANIMALSENDCODE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SHOWANIMALSREMARKCODE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SHOWANIMALSREMARKCODE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SHOWARRIVALONRELATION() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SHOWARRIVALONRELATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SHOWBIRTHDATE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SHOWBIRTHDATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SHOWBIRTHNOTIFICATION() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SHOWBIRTHNOTIFICATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SHOWBLOODTUBE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SHOWBLOODTUBE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SHOWMERGECOUNTRYANDTAGNUMBER() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SHOWMERGECOUNTRYANDTAGNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SHOWRELATIONNUMBER() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SHOWRELATIONNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SHOWSERIALNUMBERFIRSTCOLUMN() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SHOWSERIALNUMBERFIRSTCOLUMN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SHOWTAGWORKNUMER() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SHOWTAGWORKNUMER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SLAUGHTERINFO_INVOICESTATE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SLAUGHTERINFO_INVOICESTATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SLAUGHTERINFO_RANGETYPE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SLAUGHTERINFO_RANGETYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SLAUGHTERINFO_RANGEVALUE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SLAUGHTERINFO_RANGEVALUE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_STAD_FEEDSCHEDULE_DAYEXISTSALREADY() As String
        Get
            Return ResourceManager.GetString("SETTINGS_STAD_FEEDSCHEDULE_DAYEXISTSALREADY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_STAD_WEEKSHEETPROFILE_ACTIONREQUIRESSTEP() As String
        Get
            Return ResourceManager.GetString("SETTINGS_STAD_WEEKSHEETPROFILE_ACTIONREQUIRESSTEP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_STAD_WEEKSHEETPROFILE_CONFIRMSTEPREQUIRED() As String
        Get
            Return ResourceManager.GetString("SETTINGS_STAD_WEEKSHEETPROFILE_CONFIRMSTEPREQUIRED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_ABOUT_APPLICATION() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_ABOUT_APPLICATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_ABOUT_APPLICATIONINFO() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_ABOUT_APPLICATIONINFO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_ABOUT_AVAILABLEMEMORY() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_ABOUT_AVAILABLEMEMORY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_ABOUT_DATABASE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_ABOUT_DATABASE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_ABOUT_DISKSPACE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_ABOUT_DISKSPACE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_ABOUT_LIBRARIES() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_ABOUT_LIBRARIES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_ABOUT_LIBRARYOVERVIEW() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_ABOUT_LIBRARYOVERVIEW", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_ABOUT_MEMORYINUSE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_ABOUT_MEMORYINUSE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_ABOUT_PROCESSID() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_ABOUT_PROCESSID", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_ABOUT_SYSTEMINFO() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_ABOUT_SYSTEMINFO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_ABOUT_TOTALMEMORY() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_ABOUT_TOTALMEMORY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_ABOUT_VERSIONNUMBERS() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_ABOUT_VERSIONNUMBERS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_ICONS_SUPPORTEDTYPES() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_ICONS_SUPPORTEDTYPES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_BACKGROUNDCOLOR() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_BACKGROUNDCOLOR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_BACKGROUNDCOLOR_DARK() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_BACKGROUNDCOLOR_DARK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_BACKGROUNDCOLOR_DEFAULT() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_BACKGROUNDCOLOR_DEFAULT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_BACKGROUNDCOLOR_FOCUS() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_BACKGROUNDCOLOR_FOCUS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_BACKGROUNDCOLOR_FROM() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_BACKGROUNDCOLOR_FROM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_BACKGROUNDCOLOR_LIGHT() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_BACKGROUNDCOLOR_LIGHT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_BACKGROUNDCOLOR_NAVIGATION() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_BACKGROUNDCOLOR_NAVIGATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_BACKGROUNDCOLOR_NORMAL() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_BACKGROUNDCOLOR_NORMAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_BACKGROUNDCOLOR_UNTIL() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_BACKGROUNDCOLOR_UNTIL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_BODY() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_BODY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_BORDERCOLOR() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_BORDERCOLOR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_BORDERCOLOR_DEFAULT() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_BORDERCOLOR_DEFAULT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_BORDERCOLOR_FOCUS() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_BORDERCOLOR_FOCUS", resourceCulture)
        End Get
    End Property

End Class
