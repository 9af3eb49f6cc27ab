Partial Public Class Language

    Public Shared ReadOnly Property GENERAL_PACKED() As String
        Get
            Return ResourceManager.GetString("GENERAL_PACKED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_PAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PAGE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_PAGE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PAGEOF() As String
        Get
            Return ResourceManager.GetString("GENERAL_PAGEOF", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PART() As String
        Get
            Return ResourceManager.GetString("GENERAL_PART", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PARTY_GROUP() As String
        Get
            Return ResourceManager.GetString("GENERAL_PARTY_GROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PASSPORT_PRINT() As String
        Get
            Return ResourceManager.GetString("GENERAL_PASSPORT_PRINT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PASSPORT_PRINT_DATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_PASSPORT_PRINT_DATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PASSPORT_VERSION() As String
        Get
            Return ResourceManager.GetString("GENERAL_PASSPORT_VERSION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PASSPORT_VERSION_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_PASSPORT_VERSION_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PASSWORD() As String
        Get
            Return ResourceManager.GetString("GENERAL_PASSWORD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PASSWORD_REPEAT() As String
        Get
            Return ResourceManager.GetString("GENERAL_PASSWORD_REPEAT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PASSWORD_REPEAT_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_PASSWORD_REPEAT_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PAYMENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_PAYMENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PAYMETHODS() As String
        Get
            Return ResourceManager.GetString("GENERAL_PAYMETHODS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PER() As String
        Get
            Return ResourceManager.GetString("GENERAL_PER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PER_ANIMAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_PER_ANIMAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PER_HANDLING() As String
        Get
            Return ResourceManager.GetString("GENERAL_PER_HANDLING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PER_TREATMENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_PER_TREATMENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PER_TREATMENT_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_PER_TREATMENT_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PER100KG() As String
        Get
            Return ResourceManager.GetString("GENERAL_PER100KG", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PERCENTAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_PERCENTAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PERCENTAGE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_PERCENTAGE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PERIOD() As String
        Get
            Return ResourceManager.GetString("GENERAL_PERIOD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PERMISSIONS() As String
        Get
            Return ResourceManager.GetString("GENERAL_PERMISSIONS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PERMISSIONTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_PERMISSIONTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PERPIECE() As String
        Get
            Return ResourceManager.GetString("GENERAL_PERPIECE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PERSONAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_PERSONAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PHONE() As String
        Get
            Return ResourceManager.GetString("GENERAL_PHONE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PHONENUMBERS() As String
        Get
            Return ResourceManager.GetString("GENERAL_PHONENUMBERS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PHONETYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_PHONETYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PHOTO() As String
        Get
            Return ResourceManager.GetString("GENERAL_PHOTO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PICKEDUP() As String
        Get
            Return ResourceManager.GetString("GENERAL_PICKEDUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PICTURE() As String
        Get
            Return ResourceManager.GetString("GENERAL_PICTURE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PIECES() As String
        Get
            Return ResourceManager.GetString("GENERAL_PIECES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PIECES_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_PIECES_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PIN() As String
        Get
            Return ResourceManager.GetString("GENERAL_PIN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PLAN() As String
        Get
            Return ResourceManager.GetString("GENERAL_PLAN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PLANNING() As String
        Get
            Return ResourceManager.GetString("GENERAL_PLANNING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PLEASEWAIT() As String
        Get
            Return ResourceManager.GetString("GENERAL_PLEASEWAIT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PORTAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_PORTAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PORTAL_LEADING() As String
        Get
            Return ResourceManager.GetString("GENERAL_PORTAL_LEADING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_POSTMASTER() As String
        Get
            Return ResourceManager.GetString("GENERAL_POSTMASTER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_POSTMASTERS() As String
        Get
            Return ResourceManager.GetString("GENERAL_POSTMASTERS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_POWEREDBYBRIGHTSOFTWARE() As String
        Get
            Return ResourceManager.GetString("GENERAL_POWEREDBYBRIGHTSOFTWARE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PREFERENCE() As String
        Get
            Return ResourceManager.GetString("GENERAL_PREFERENCE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PRELIMINARY() As String
        Get
            Return ResourceManager.GetString("GENERAL_PRELIMINARY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PREMIUM_CODE_BAG() As String
        Get
            Return ResourceManager.GetString("GENERAL_PREMIUM_CODE_BAG", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PRESENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_PRESENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PRESENT_NOT() As String
        Get
            Return ResourceManager.GetString("GENERAL_PRESENT_NOT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PRESENT_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_PRESENT_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PREVIEW() As String
        Get
            Return ResourceManager.GetString("GENERAL_PREVIEW", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PREVIOUS() As String
        Get
            Return ResourceManager.GetString("GENERAL_PREVIOUS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PREVIOUS_AGGREGATION_DATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_PREVIOUS_AGGREGATION_DATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PREVIOUS_AGGREGATION_LOCATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_PREVIOUS_AGGREGATION_LOCATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PREVIOUSWEIGHT() As String
        Get
            Return ResourceManager.GetString("GENERAL_PREVIOUSWEIGHT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PRICE() As String
        Get
            Return ResourceManager.GetString("GENERAL_PRICE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PRINT() As String
        Get
            Return ResourceManager.GetString("GENERAL_PRINT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PRINTER() As String
        Get
            Return ResourceManager.GetString("GENERAL_PRINTER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PRINTERS() As String
        Get
            Return ResourceManager.GetString("GENERAL_PRINTERS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PROCESSING() As String
        Get
            Return ResourceManager.GetString("GENERAL_PROCESSING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PRODUCER() As String
        Get
            Return ResourceManager.GetString("GENERAL_PRODUCER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PRODUCT() As String
        Get
            Return ResourceManager.GetString("GENERAL_PRODUCT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PRODUCT_ADD() As String
        Get
            Return ResourceManager.GetString("GENERAL_PRODUCT_ADD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PRODUCT_ADDITION() As String
        Get
            Return ResourceManager.GetString("GENERAL_PRODUCT_ADDITION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PRODUCT_ADDITIONS() As String
        Get
            Return ResourceManager.GetString("GENERAL_PRODUCT_ADDITIONS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PRODUCTALREADYUSED() As String
        Get
            Return ResourceManager.GetString("GENERAL_PRODUCTALREADYUSED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PRODUCTION() As String
        Get
            Return ResourceManager.GetString("GENERAL_PRODUCTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PRODUCTIONTARGET() As String
        Get
            Return ResourceManager.GetString("GENERAL_PRODUCTIONTARGET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PRODUCTIONTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_PRODUCTIONTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PRODUCTIONTYPE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_PRODUCTIONTYPE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PRODUCTIONUNITREF() As String
        Get
            Return ResourceManager.GetString("GENERAL_PRODUCTIONUNITREF", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PRODUCTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_PRODUCTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PROFILE() As String
        Get
            Return ResourceManager.GetString("GENERAL_PROFILE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PROGRESS() As String
        Get
            Return ResourceManager.GetString("GENERAL_PROGRESS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PROTEIN() As String
        Get
            Return ResourceManager.GetString("GENERAL_PROTEIN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PROVIDED() As String
        Get
            Return ResourceManager.GetString("GENERAL_PROVIDED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_PURCHASE_DATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_PURCHASE_DATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_QUANTITY() As String
        Get
            Return ResourceManager.GetString("GENERAL_QUANTITY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_QUANTITY_HAS_TO_BE_ENTERED() As String
        Get
            Return ResourceManager.GetString("GENERAL_QUANTITY_HAS_TO_BE_ENTERED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_QUANTITY_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_QUANTITY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_QUARTER() As String
        Get
            Return ResourceManager.GetString("GENERAL_QUARTER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_QUCIKVIEW() As String
        Get
            Return ResourceManager.GetString("GENERAL_QUCIKVIEW", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RAISED_IN() As String
        Get
            Return ResourceManager.GetString("GENERAL_RAISED_IN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RATES() As String
        Get
            Return ResourceManager.GetString("GENERAL_RATES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RE() As String
        Get
            Return ResourceManager.GetString("GENERAL_RE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REACTIVATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_REACTIVATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_READ() As String
        Get
            Return ResourceManager.GetString("GENERAL_READ", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REALLY() As String
        Get
            Return ResourceManager.GetString("GENERAL_REALLY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REASON() As String
        Get
            Return ResourceManager.GetString("GENERAL_REASON", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REASON_ENDED() As String
        Get
            Return ResourceManager.GetString("GENERAL_REASON_ENDED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RECEIVER() As String
        Get
            Return ResourceManager.GetString("GENERAL_RECEIVER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RECURRENCE_MINUTES() As String
        Get
            Return ResourceManager.GetString("GENERAL_RECURRENCE_MINUTES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REFERENCEDATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_REFERENCEDATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REFERENCETYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_REFERENCETYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REFRESH() As String
        Get
            Return ResourceManager.GetString("GENERAL_REFRESH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REFRESH_AFTER() As String
        Get
            Return ResourceManager.GetString("GENERAL_REFRESH_AFTER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REFUSE() As String
        Get
            Return ResourceManager.GetString("GENERAL_REFUSE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REGISTERED() As String
        Get
            Return ResourceManager.GetString("GENERAL_REGISTERED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REGISTRATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_REGISTRATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REGISTRATIONGROUP() As String
        Get
            Return ResourceManager.GetString("GENERAL_REGISTRATIONGROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REGISTRATIONNUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_REGISTRATIONNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REGISTRATIONNUMBER_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_REGISTRATIONNUMBER_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REGNL() As String
        Get
            Return ResourceManager.GetString("GENERAL_REGNL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RELATED() As String
        Get
            Return ResourceManager.GetString("GENERAL_RELATED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RELATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_RELATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RELATIONANIMALS_WITHOUT_RELATIONHERD() As String
        Get
            Return ResourceManager.GetString("GENERAL_RELATIONANIMALS_WITHOUT_RELATIONHERD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RELATIONHERDDETAILS() As String
        Get
            Return ResourceManager.GetString("GENERAL_RELATIONHERDDETAILS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RELATIONHERDTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_RELATIONHERDTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RELATIONHERDTYPE_SETTING() As String
        Get
            Return ResourceManager.GetString("GENERAL_RELATIONHERDTYPE_SETTING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RELATIONHERDTYPE_SETTINGS() As String
        Get
            Return ResourceManager.GetString("GENERAL_RELATIONHERDTYPE_SETTINGS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RELATIONHERDTYPE_SETTINGTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_RELATIONHERDTYPE_SETTINGTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RELATIONHERDTYPE_SETTINGTYPES() As String
        Get
            Return ResourceManager.GetString("GENERAL_RELATIONHERDTYPE_SETTINGTYPES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RELATIONHERDTYPE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_RELATIONHERDTYPE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RELATIONHERDTYPES() As String
        Get
            Return ResourceManager.GetString("GENERAL_RELATIONHERDTYPES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RELATIONMESSAGETYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_RELATIONMESSAGETYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RELATIONNAME() As String
        Get
            Return ResourceManager.GetString("GENERAL_RELATIONNAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RELATIONNUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_RELATIONNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RELATIONNUMBER_NOT_SET() As String
        Get
            Return ResourceManager.GetString("GENERAL_RELATIONNUMBER_NOT_SET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RELATIONNUMBERS() As String
        Get
            Return ResourceManager.GetString("GENERAL_RELATIONNUMBERS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RELATIONNUMBERTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_RELATIONNUMBERTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RELATIONROLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_RELATIONROLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RELATIONROLES() As String
        Get
            Return ResourceManager.GetString("GENERAL_RELATIONROLES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RELATIONS() As String
        Get
            Return ResourceManager.GetString("GENERAL_RELATIONS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RELATIONTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_RELATIONTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REMAINING() As String
        Get
            Return ResourceManager.GetString("GENERAL_REMAINING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REMAINING_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_REMAINING_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REMARK() As String
        Get
            Return ResourceManager.GetString("GENERAL_REMARK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REMARK_PERC() As String
        Get
            Return ResourceManager.GetString("GENERAL_REMARK_PERC", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REMARK_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_REMARK_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REMARKS() As String
        Get
            Return ResourceManager.GetString("GENERAL_REMARKS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REMEMBERME() As String
        Get
            Return ResourceManager.GetString("GENERAL_REMEMBERME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REMOVAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_REMOVAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REMOVAL_AGE_IN_DAYS() As String
        Get
            Return ResourceManager.GetString("GENERAL_REMOVAL_AGE_IN_DAYS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REMOVAL_AGE_IN_MONTHS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_REMOVAL_AGE_IN_MONTHS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REMOVAL_AGE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_REMOVAL_AGE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REMOVAL_ANIMALS() As String
        Get
            Return ResourceManager.GetString("GENERAL_REMOVAL_ANIMALS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REMOVAL_DATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_REMOVAL_DATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REMOVAL_DATE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_REMOVAL_DATE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REMOVAL_MOVEMENTTYPE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_REMOVAL_MOVEMENTTYPE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REMOVAL_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_REMOVAL_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REMOVAL_WEIGHT() As String
        Get
            Return ResourceManager.GetString("GENERAL_REMOVAL_WEIGHT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REMOVALGROUP() As String
        Get
            Return ResourceManager.GetString("GENERAL_REMOVALGROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REMOVE_AFTER() As String
        Get
            Return ResourceManager.GetString("GENERAL_REMOVE_AFTER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REMOVEFROMGROUP() As String
        Get
            Return ResourceManager.GetString("GENERAL_REMOVEFROMGROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REMOVEFROMGROUP_OK() As String
        Get
            Return ResourceManager.GetString("GENERAL_REMOVEFROMGROUP_OK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RENEW() As String
        Get
            Return ResourceManager.GetString("GENERAL_RENEW", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REOPEN() As String
        Get
            Return ResourceManager.GetString("GENERAL_REOPEN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REPEAT_ANIMALS() As String
        Get
            Return ResourceManager.GetString("GENERAL_REPEAT_ANIMALS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REPEATS() As String
        Get
            Return ResourceManager.GetString("GENERAL_REPEATS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REPLACE() As String
        Get
            Return ResourceManager.GetString("GENERAL_REPLACE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REPLACEMENT_TAG_NUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_REPLACEMENT_TAG_NUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REPLY() As String
        Get
            Return ResourceManager.GetString("GENERAL_REPLY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REPORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_REPORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REPORT_COUNTRY() As String
        Get
            Return ResourceManager.GetString("GENERAL_REPORT_COUNTRY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REPORT_DATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_REPORT_DATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REPORT_TYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_REPORT_TYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REPORTED() As String
        Get
            Return ResourceManager.GetString("GENERAL_REPORTED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REPORTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_REPORTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REQUEST() As String
        Get
            Return ResourceManager.GetString("GENERAL_REQUEST", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REQUEST_DATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_REQUEST_DATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REQUEST_DATETIME() As String
        Get
            Return ResourceManager.GetString("GENERAL_REQUEST_DATETIME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REQUEST_NUMBER_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_REQUEST_NUMBER_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_REQUIRED() As String
        Get
            Return ResourceManager.GetString("GENERAL_REQUIRED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RESEND() As String
        Get
            Return ResourceManager.GetString("GENERAL_RESEND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RESET() As String
        Get
            Return ResourceManager.GetString("GENERAL_RESET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RESULT() As String
        Get
            Return ResourceManager.GetString("GENERAL_RESULT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RESULT_GROUPING() As String
        Get
            Return ResourceManager.GetString("GENERAL_RESULT_GROUPING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RETURN() As String
        Get
            Return ResourceManager.GetString("GENERAL_RETURN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RIDES() As String
        Get
            Return ResourceManager.GetString("GENERAL_RIDES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RISKS() As String
        Get
            Return ResourceManager.GetString("GENERAL_RISKS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ROLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ROLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ROLES() As String
        Get
            Return ResourceManager.GetString("GENERAL_ROLES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ROUGHAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ROUGHAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ROUGHAGE_CUMULATIVE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ROUGHAGE_CUMULATIVE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ROUGHAGE_DAY_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ROUGHAGE_DAY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ROUGHAGE_FEEDING_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ROUGHAGE_FEEDING_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RUNNINGPROCESSSTOPPED_CONFIRM() As String
        Get
            Return ResourceManager.GetString("GENERAL_RUNNINGPROCESSSTOPPED_CONFIRM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RVO_CHECKED() As String
        Get
            Return ResourceManager.GetString("GENERAL_RVO_CHECKED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RVO_NAME() As String
        Get
            Return ResourceManager.GetString("GENERAL_RVO_NAME", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_RVO_URL() As String
        Get
            Return ResourceManager.GetString("GENERAL_RVO_URL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SALDO() As String
        Get
            Return ResourceManager.GetString("GENERAL_SALDO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SANITRACE() As String
        Get
            Return ResourceManager.GetString("GENERAL_SANITRACE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SANITRACE_BESLAGNUMMER() As String
        Get
            Return ResourceManager.GetString("GENERAL_SANITRACE_BESLAGNUMMER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SANITRACE_CHECKED() As String
        Get
            Return ResourceManager.GetString("GENERAL_SANITRACE_CHECKED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SATURDAY() As String
        Get
            Return ResourceManager.GetString("GENERAL_SATURDAY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SATURDAY_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_SATURDAY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SAVE() As String
        Get
            Return ResourceManager.GetString("GENERAL_SAVE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SAVING_FAILED() As String
        Get
            Return ResourceManager.GetString("GENERAL_SAVING_FAILED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SAVING_OK() As String
        Get
            Return ResourceManager.GetString("GENERAL_SAVING_OK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_SAVING_TIMEOUT() As String
        Get
            Return ResourceManager.GetString("GENERAL_SAVING_TIMEOUT", resourceCulture)
        End Get
    End Property
End Class
