Partial Public Class Language

    Public Shared ReadOnly Property HEALTHREGISTRATION_DEVICESTATE_RESET_CONFIRM() As String
        Get
            Return ResourceManager.GetString("HEALTHREGISTRATION_DEVICESTATE_RESET_CONFIRM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HEALTHREGISTRATION_DEVICESTATE_RESET_FAILED() As String
        Get
            Return ResourceManager.GetString("HEALTHREGISTRATION_DEVICESTATE_RESET_FAILED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HEALTHREGISTRATION_DEVICESTATE_RESET_OK() As String
        Get
            Return ResourceManager.GetString("HEALTHREGISTRATION_DEVICESTATE_RESET_OK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HEALTHREGISTRATION_GROUPTREATMENT() As String
        Get
            Return ResourceManager.GetString("HEALTHREGISTRATION_GROUPTREATMENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HEALTHREGISTRATION_HERDTREATMENT() As String
        Get
            Return ResourceManager.GetString("HEALTHREGISTRATION_HERDTREATMENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HEALTHREGISTRATION_INDIVIDUALTREATMENT() As String
        Get
            Return ResourceManager.GetString("HEALTHREGISTRATION_INDIVIDUALTREATMENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HEALTHREGISTRATION_INSIDEWAITPERIOD() As String
        Get
            Return ResourceManager.GetString("HEALTHREGISTRATION_INSIDEWAITPERIOD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HEALTHREGISTRATION_MEDICINEALREADYEXISTS() As String
        Get
            Return ResourceManager.GetString("HEALTHREGISTRATION_MEDICINEALREADYEXISTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HERD_EXCEPTION_ENDDATEBACKWARD() As String
        Get
            Return ResourceManager.GetString("HERD_EXCEPTION_ENDDATEBACKWARD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HERD_EXCEPTION_ENDDATECLEARED() As String
        Get
            Return ResourceManager.GetString("HERD_EXCEPTION_ENDDATECLEARED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HERD_EXCEPTION_STARTDATEAFTERENDDATE() As String
        Get
            Return ResourceManager.GetString("HERD_EXCEPTION_STARTDATEAFTERENDDATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HERD_EXCEPTION_STARTDATEFORWARD() As String
        Get
            Return ResourceManager.GetString("HERD_EXCEPTION_STARTDATEFORWARD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HERDCALCULATION_COPY_FEEDLEVEL() As String
        Get
            Return ResourceManager.GetString("HERDCALCULATION_COPY_FEEDLEVEL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HERDCALCULATION_COPY_NOANIMALSAVAILABLE() As String
        Get
            Return ResourceManager.GetString("HERDCALCULATION_COPY_NOANIMALSAVAILABLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HERDCALCULATION_COPY_TITLE() As String
        Get
            Return ResourceManager.GetString("HERDCALCULATION_COPY_TITLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HERDCALCULATION_EXCEPTION_NEGATIVEANIMALPRESENT() As String
        Get
            Return ResourceManager.GetString("HERDCALCULATION_EXCEPTION_NEGATIVEANIMALPRESENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HERDCALCULATION_THEREARECHANGESWHICHARENOTSAVED() As String
        Get
            Return ResourceManager.GetString("HERDCALCULATION_THEREARECHANGESWHICHARENOTSAVED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HERDCALCULATION_THEREARECHANGESWHICHARENOTSAVED_CONFIRM() As String
        Get
            Return ResourceManager.GetString("HERDCALCULATION_THEREARECHANGESWHICHARENOTSAVED_CONFIRM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HERDCALCULATION_VALUEOVERVIEW() As String
        Get
            Return ResourceManager.GetString("HERDCALCULATION_VALUEOVERVIEW", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HERDCALCULATION_VALUEOVERVIEW_HERDNUMBER() As String
        Get
            Return ResourceManager.GetString("HERDCALCULATION_VALUEOVERVIEW_HERDNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HERDCALCULATION_VALUEOVERVIEW_TITLE() As String
        Get
            Return ResourceManager.GetString("HERDCALCULATION_VALUEOVERVIEW_TITLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HERE_MEDICINENOTACTIVEAT() As String
        Get
            Return ResourceManager.GetString("HERE_MEDICINENOTACTIVEAT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HERE_NOFIDINPRODUCTSFOUND() As String
        Get
            Return ResourceManager.GetString("HERE_NOFIDINPRODUCTSFOUND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property HOME_MYFARMS_TITLE() As String
        Get
            Return ResourceManager.GetString("HOME_MYFARMS_TITLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property IDRG_ANIMALMOVEMENTGROUP_DELETE() As String
        Get
            Return ResourceManager.GetString("IDRG_ANIMALMOVEMENTGROUP_DELETE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property IDRG_ANIMALMOVEMENTGROUP_HERDCHANGED() As String
        Get
            Return ResourceManager.GetString("IDRG_ANIMALMOVEMENTGROUP_HERDCHANGED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property IDRG_RELATIONHERDANIMALARRIVALGROUPDIFFERENT() As String
        Get
            Return ResourceManager.GetString("IDRG_RELATIONHERDANIMALARRIVALGROUPDIFFERENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property INDEX_LOADTIME() As String
        Get
            Return ResourceManager.GetString("INDEX_LOADTIME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property INDEX_LOGOFF_QUESTION() As String
        Get
            Return ResourceManager.GetString("INDEX_LOGOFF_QUESTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property INDEX_SYSTEMISOFFLINEFORMAINTENANCE() As String
        Get
            Return ResourceManager.GetString("INDEX_SYSTEMISOFFLINEFORMAINTENANCE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property INVALID_RESOURCE() As String
        Get
            Return ResourceManager.GetString("INVALID_RESOURCE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property LOGIN_FAILED_INCORRECTPIN() As String
        Get
            Return ResourceManager.GetString("LOGIN_FAILED_INCORRECTPIN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property LOGON_LOGON_FAILED_INCORRECTEMAILPASSOWRD() As String
        Get
            Return ResourceManager.GetString("LOGON_LOGON_FAILED_INCORRECTEMAILPASSOWRD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property LOGON_LOGON_FAILED_INCORRECTUSERNAMEPASSOWRD() As String
        Get
            Return ResourceManager.GetString("LOGON_LOGON_FAILED_INCORRECTUSERNAMEPASSOWRD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property LOGON_LOGON_FAILED_SYSTEMOFFLINE() As String
        Get
            Return ResourceManager.GetString("LOGON_LOGON_FAILED_SYSTEMOFFLINE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property LOGON_LOGON_FORGOTPASSWORD() As String
        Get
            Return ResourceManager.GetString("LOGON_LOGON_FORGOTPASSWORD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property LOGON_PASSWORDLOST_FAILED_GENERATING() As String
        Get
            Return ResourceManager.GetString("LOGON_PASSWORDLOST_FAILED_GENERATING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property LOGON_PASSWORDLOST_FAILED_SENDING() As String
        Get
            Return ResourceManager.GetString("LOGON_PASSWORDLOST_FAILED_SENDING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property LOGON_PASSWORDLOST_MESSAGE() As String
        Get
            Return ResourceManager.GetString("LOGON_PASSWORDLOST_MESSAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property LOGON_PASSWORDLOST_MESSAGE_V2() As String
        Get
            Return ResourceManager.GetString("LOGON_PASSWORDLOST_MESSAGE_V2", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property LOGON_PASSWORDLOST_NOUSERFOUND() As String
        Get
            Return ResourceManager.GetString("LOGON_PASSWORDLOST_NOUSERFOUND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property LOGON_PASSWORDLOST_OK() As String
        Get
            Return ResourceManager.GetString("LOGON_PASSWORDLOST_OK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property LOGON_PASSWORDLOST_TITLE() As String
        Get
            Return ResourceManager.GetString("LOGON_PASSWORDLOST_TITLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property LOGON_PERMISSION_COMMENT() As String
        Get
            Return ResourceManager.GetString("LOGON_PERMISSION_COMMENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property LOGON_PERMISSION_COMMENT_DESKTOP() As String
        Get
            Return ResourceManager.GetString("LOGON_PERMISSION_COMMENT_DESKTOP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property LOGON_PERMISSION_COMMENT_PHONE() As String
        Get
            Return ResourceManager.GetString("LOGON_PERMISSION_COMMENT_PHONE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property LOGON_PERMISSION_TITLE() As String
        Get
            Return ResourceManager.GetString("LOGON_PERMISSION_TITLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property LOGON_PERMISSION_TITLE_DESKTOP() As String
        Get
            Return ResourceManager.GetString("LOGON_PERMISSION_TITLE_DESKTOP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property LOGON_PERMISSION_TITLE_PHONE() As String
        Get
            Return ResourceManager.GetString("LOGON_PERMISSION_TITLE_PHONE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_FAILED_SENDING_CONFIRM_MESSAGE() As String
        Get
            Return ResourceManager.GetString("MAIL_FAILED_SENDING_CONFIRM_MESSAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_COMPANYNAME() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_COMPANYNAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_EXCHACTIV_COMPANYNAME() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_EXCHACTIV_COMPANYNAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_EXCHACTIV_CREATORNAME() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_EXCHACTIV_CREATORNAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_EXCHACTIV_DATETIME() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_EXCHACTIV_DATETIME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_EXCHACTIV_NOTE() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_EXCHACTIV_NOTE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_EXCHACTIV_URGENT() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_EXCHACTIV_URGENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_MESSAGE() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_MESSAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_ORDERNUMBER() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_ORDERNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_ORDEROVERVIEW() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_ORDEROVERVIEW", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_RECEIVERNAME() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_RECEIVERNAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_SENDERNAME() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_SENDERNAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_STYLE_BOLD() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_STYLE_BOLD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_STYLE_ITALIC() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_STYLE_ITALIC", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_STYLE_UNDERLINE() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_STYLE_UNDERLINE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_SUBJECT() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_SUBJECT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_TRANGROUP_DATETIMEBEGIN() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_TRANGROUP_DATETIMEBEGIN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_TRANGROUP_DATETIMEEND() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_TRANGROUP_DATETIMEEND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_TRANGROUP_DESTINATIONNAME() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_TRANGROUP_DESTINATIONNAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_TRANGROUP_DRIVERNAME() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_TRANGROUP_DRIVERNAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_TRANGROUP_NUMBEROF() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_TRANGROUP_NUMBEROF", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_TRANGROUP_TRADERNAME() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_TRANGROUP_TRADERNAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_TRANGROUP_TRANSPORTERNAME() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_TRANGROUP_TRANSPORTERNAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_URLDETAILS() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_URLDETAILS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_URLOVERVIEW() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_URLOVERVIEW", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAIL_PARAMATER_USERNAME() As String
        Get
            Return ResourceManager.GetString("MAIL_PARAMATER_USERNAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAILBOX_DETAILS_MARK_READ() As String
        Get
            Return ResourceManager.GetString("MAILBOX_DETAILS_MARK_READ", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAILBOX_DETAILS_MARK_UNREAD() As String
        Get
            Return ResourceManager.GetString("MAILBOX_DETAILS_MARK_UNREAD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAILBOX_DETAILS_MARKEDASREAD() As String
        Get
            Return ResourceManager.GetString("MAILBOX_DETAILS_MARKEDASREAD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAILBOX_DETAILS_MARKEDASUNREAD() As String
        Get
            Return ResourceManager.GetString("MAILBOX_DETAILS_MARKEDASUNREAD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAILBOX_DETAILS_MESSAGEISMOVEDTO() As String
        Get
            Return ResourceManager.GetString("MAILBOX_DETAILS_MESSAGEISMOVEDTO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAILBOX_DETAILS_NOARCHIVESELECTED() As String
        Get
            Return ResourceManager.GetString("MAILBOX_DETAILS_NOARCHIVESELECTED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAILBOX_MESSAGEDELETED() As String
        Get
            Return ResourceManager.GetString("MAILBOX_MESSAGEDELETED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAILBOX_MESSAGENOTFOUND() As String
        Get
            Return ResourceManager.GetString("MAILBOX_MESSAGENOTFOUND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAILBOX_NEW_MESSAGESAVED() As String
        Get
            Return ResourceManager.GetString("MAILBOX_NEW_MESSAGESAVED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAILBOX_NEW_MESSAGESEND() As String
        Get
            Return ResourceManager.GetString("MAILBOX_NEW_MESSAGESEND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAILBOX_NEW_NOARCHIVESELECTED() As String
        Get
            Return ResourceManager.GetString("MAILBOX_NEW_NOARCHIVESELECTED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAILBOX_NEW_NOTIFY_MESSAGE() As String
        Get
            Return ResourceManager.GetString("MAILBOX_NEW_NOTIFY_MESSAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property MAILBOX_NEW_NOTIFY_SUBJECT() As String
        Get
            Return ResourceManager.GetString("MAILBOX_NEW_NOTIFY_SUBJECT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OVERVIEW_ANIMALMOVEMENT_TITLE() As String
        Get
            Return ResourceManager.GetString("OVERVIEW_ANIMALMOVEMENT_TITLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OVERVIEW_BALANCE() As String
        Get
            Return ResourceManager.GetString("OVERVIEW_BALANCE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OVERVIEW_BALANCE_ANIMALS() As String
        Get
            Return ResourceManager.GetString("OVERVIEW_BALANCE_ANIMALS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OVERVIEW_BALANCE_ARTICLES() As String
        Get
            Return ResourceManager.GetString("OVERVIEW_BALANCE_ARTICLES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OVERVIEW_BALANCE_ARTICLES_CALCAMOUNT() As String
        Get
            Return ResourceManager.GetString("OVERVIEW_BALANCE_ARTICLES_CALCAMOUNT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OVERVIEW_BALANCE_ARTICLES_CALCDRYMATTER() As String
        Get
            Return ResourceManager.GetString("OVERVIEW_BALANCE_ARTICLES_CALCDRYMATTER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OVERVIEW_BALANCE_ARTICLES_LASTAMOUNT() As String
        Get
            Return ResourceManager.GetString("OVERVIEW_BALANCE_ARTICLES_LASTAMOUNT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OVERVIEW_BALANCE_ARTICLES_LASTDATE() As String
        Get
            Return ResourceManager.GetString("OVERVIEW_BALANCE_ARTICLES_LASTDATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OVERVIEW_BALANCE_ARTICLES_REFERENCE_CALCAMOUNT() As String
        Get
            Return ResourceManager.GetString("OVERVIEW_BALANCE_ARTICLES_REFERENCE_CALCAMOUNT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OVERVIEW_BALANCE_ARTICLES_REFERENCE_CALCDRYMATTER() As String
        Get
            Return ResourceManager.GetString("OVERVIEW_BALANCE_ARTICLES_REFERENCE_CALCDRYMATTER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OVERVIEW_BALANCE_ARTICLES_REFERENCE_DATE() As String
        Get
            Return ResourceManager.GetString("OVERVIEW_BALANCE_ARTICLES_REFERENCE_DATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OVERVIEW_DELIVERY_DIVIDING() As String
        Get
            Return ResourceManager.GetString("OVERVIEW_DELIVERY_DIVIDING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OVERVIEW_DELIVERY_TITLE() As String
        Get
            Return ResourceManager.GetString("OVERVIEW_DELIVERY_TITLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OVERVIEW_STOCK_TITLE() As String
        Get
            Return ResourceManager.GetString("OVERVIEW_STOCK_TITLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property OVERVIEW_USAGE_TITLE() As String
        Get
            Return ResourceManager.GetString("OVERVIEW_USAGE_TITLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property PAGE_BROWSERNOTSUPPORTED() As String
        Get
            Return ResourceManager.GetString("PAGE_BROWSERNOTSUPPORTED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property PAGE_FAILED_COLOR_VALUES() As String
        Get
            Return ResourceManager.GetString("PAGE_FAILED_COLOR_VALUES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property PAGE_FAILED_EMPTY_FIELDS() As String
        Get
            Return ResourceManager.GetString("PAGE_FAILED_EMPTY_FIELDS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property PAGE_FAILED_LOADING() As String
        Get
            Return ResourceManager.GetString("PAGE_FAILED_LOADING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property PAGE_FAILED_NUMERIC_NEGATIVE() As String
        Get
            Return ResourceManager.GetString("PAGE_FAILED_NUMERIC_NEGATIVE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property PAGE_FAILED_NUMERIC_VALUES() As String
        Get
            Return ResourceManager.GetString("PAGE_FAILED_NUMERIC_VALUES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property PAGE_FAILED_REFRESH() As String
        Get
            Return ResourceManager.GetString("PAGE_FAILED_REFRESH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property PAGE_USERREQUIRED() As String
        Get
            Return ResourceManager.GetString("PAGE_USERREQUIRED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property PERMISSION_DENIED() As String
        Get
            Return ResourceManager.GetString("PERMISSION_DENIED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REGI_SERIALNOBELOWMINIMUM() As String
        Get
            Return ResourceManager.GetString("REGI_SERIALNOBELOWMINIMUM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property RELATION_FAILED_SETTINGNONACTIVE() As String
        Get
            Return ResourceManager.GetString("RELATION_FAILED_SETTINGNONACTIVE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property RELATIONHERDDETAILS_ANIMALSFOUNDWITHDOUBLE() As String
        Get
            Return ResourceManager.GetString("RELATIONHERDDETAILS_ANIMALSFOUNDWITHDOUBLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property RELATIONHERDDETAILS_ANIMALSFOUNDWITHSINGLE() As String
        Get
            Return ResourceManager.GetString("RELATIONHERDDETAILS_ANIMALSFOUNDWITHSINGLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property RELATIONHERDDETAILS_ANIMALSTATE_DELIVEREDWITHLOSS() As String
        Get
            Return ResourceManager.GetString("RELATIONHERDDETAILS_ANIMALSTATE_DELIVEREDWITHLOSS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property RELATIONHERDDETAILS_ANIMALSTATE_DELIVEREDWITHOUTLOSS() As String
        Get
            Return ResourceManager.GetString("RELATIONHERDDETAILS_ANIMALSTATE_DELIVEREDWITHOUTLOSS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property RELATIONHERDDETAILS_ANIMALSTATE_LOSSONLY() As String
        Get
            Return ResourceManager.GetString("RELATIONHERDDETAILS_ANIMALSTATE_LOSSONLY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_ANIMALLOSS_TITLE() As String
        Get
            Return ResourceManager.GetString("REPORT_ANIMALLOSS_TITLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_ANIMALSLOSSLIST_REASON() As String
        Get
            Return ResourceManager.GetString("REPORT_ANIMALSLOSSLIST_REASON", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_ANIMALSLOSSLIST_WEEKS_SHORT() As String
        Get
            Return ResourceManager.GetString("REPORT_ANIMALSLOSSLIST_WEEKS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_CHECKLISTANIMALMOVEMENT_BYIANDR() As String
        Get
            Return ResourceManager.GetString("REPORT_CHECKLISTANIMALMOVEMENT_BYIANDR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_CHECKLISTANIMALMOVEMENT_BYWEEKSHEET() As String
        Get
            Return ResourceManager.GetString("REPORT_CHECKLISTANIMALMOVEMENT_BYWEEKSHEET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_CHECKLISTANIMALMOVEMENTS_TITLE() As String
        Get
            Return ResourceManager.GetString("REPORT_CHECKLISTANIMALMOVEMENTS_TITLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_CHECKLISTHERDS_AGEWEEK() As String
        Get
            Return ResourceManager.GetString("REPORT_CHECKLISTHERDS_AGEWEEK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_CHECKLISTHERDS_FAILURERATE() As String
        Get
            Return ResourceManager.GetString("REPORT_CHECKLISTHERDS_FAILURERATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_CHECKLISTHERDS_MP_CUM_PER_ANIMAL() As String
        Get
            Return ResourceManager.GetString("REPORT_CHECKLISTHERDS_MP_CUM_PER_ANIMAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_CHECKLISTHERDS_MP_WEEKSHEET() As String
        Get
            Return ResourceManager.GetString("REPORT_CHECKLISTHERDS_MP_WEEKSHEET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_CHECKLISTHERDS_MP_WK_PER_ANIMAL() As String
        Get
            Return ResourceManager.GetString("REPORT_CHECKLISTHERDS_MP_WK_PER_ANIMAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_CHECKLISTHERDS_MP_WK1_PER_ANIMAL() As String
        Get
            Return ResourceManager.GetString("REPORT_CHECKLISTHERDS_MP_WK1_PER_ANIMAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_CHECKLISTHERDS_MP_WK2_PER_ANIMAL() As String
        Get
            Return ResourceManager.GetString("REPORT_CHECKLISTHERDS_MP_WK2_PER_ANIMAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_CHECKLISTHERDS_NUMBERPRESENT() As String
        Get
            Return ResourceManager.GetString("REPORT_CHECKLISTHERDS_NUMBERPRESENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_CHECKLISTHERDS_NUMBERUP() As String
        Get
            Return ResourceManager.GetString("REPORT_CHECKLISTHERDS_NUMBERUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_CHECKLISTHERDS_STARTDATE() As String
        Get
            Return ResourceManager.GetString("REPORT_CHECKLISTHERDS_STARTDATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_CHECKLISTHERDS_TITLE() As String
        Get
            Return ResourceManager.GetString("REPORT_CHECKLISTHERDS_TITLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_CHECKLISTWEEKSHEET_TITLE() As String
        Get
            Return ResourceManager.GetString("REPORT_CHECKLISTWEEKSHEET_TITLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMLIST_TITLE() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMLIST_TITLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_ARRIVAL() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_ARRIVAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_ARRIVAL_DATA() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_ARRIVAL_DATA", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_AUTHORITY() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_AUTHORITY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_BASIC_DATA() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_BASIC_DATA", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_BREED() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_BREED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_CHECKED_BY_COMPETENT_AUTHORITY() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_CHECKED_BY_COMPETENT_AUTHORITY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_COLOR() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_COLOR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_DATE_OF_FIRST_CONTROL() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_DATE_OF_FIRST_CONTROL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_DESTINATION() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_DESTINATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_FILL_IN_BY_INSPECTOR() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_FILL_IN_BY_INSPECTOR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_FILL_IN_BY_KEEPER() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_FILL_IN_BY_KEEPER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_HAIR() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_HAIR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property REPORT_FARMREGISTER_ID_CODE() As String
        Get
            Return ResourceManager.GetString("REPORT_FARMREGISTER_ID_CODE", resourceCulture)
        End Get
    End Property
End Class
