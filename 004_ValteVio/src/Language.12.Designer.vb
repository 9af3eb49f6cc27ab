Partial Public Class Language

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_BORDERCOLOR_INVALID() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_BORDERCOLOR_INVALID", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_BUTTON() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_BUTTON", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_CHART() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_CHART", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_CHART_INSIDETARGET() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_CHART_INSIDETARGET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_CHART_OUTSIDETARGET() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_CHART_OUTSIDETARGET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_CONTENT_TEXTCOLOR() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_CONTENT_TEXTCOLOR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_CONTENTBLOCK() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_CONTENTBLOCK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_CONTENTGROUP() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_CONTENTGROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_FIELD() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_FIELD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_GRID() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_GRID", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_GRID_FOOTER() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_GRID_FOOTER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_GRID_GROUP() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_GRID_GROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_GRID_HEADER() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_GRID_HEADER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_GRID_RECORD() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_GRID_RECORD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_HEADER() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_HEADER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_LINKONCOLOR() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_LINKONCOLOR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_MESSAGE() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_MESSAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_MESSAGE_CONFIRM() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_MESSAGE_CONFIRM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_MESSAGE_FAILED() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_MESSAGE_FAILED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_MESSAGE_INFORMATION() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_MESSAGE_INFORMATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_MESSAGE_WARNING() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_MESSAGE_WARNING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_RADIUS() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_RADIUS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_RIBBON() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_RIBBON", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_SUBMENU() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_SUBMENU", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_TEXTCOLOR() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_TEXTCOLOR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_TEXTCOLOR_DEFAULT() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_TEXTCOLOR_DEFAULT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_TEXTCOLOR_DELETED() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_TEXTCOLOR_DELETED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_TEXTCOLOR_INSIDETARGET() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_TEXTCOLOR_INSIDETARGET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_TEXTCOLOR_OUTSIDETARGET() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_TEXTCOLOR_OUTSIDETARGET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_SYSTEM_LAYOUT_TITLE_TEXTCOLOR() As String
        Get
            Return ResourceManager.GetString("SETTINGS_SYSTEM_LAYOUT_TITLE_TEXTCOLOR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_TESTMAIL() As String
        Get
            Return ResourceManager.GetString("SETTINGS_TESTMAIL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_TESTMAILFAILED() As String
        Get
            Return ResourceManager.GetString("SETTINGS_TESTMAILFAILED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_TESTMAILOK() As String
        Get
            Return ResourceManager.GetString("SETTINGS_TESTMAILOK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_USED_OUTSIDE_PERIOD() As String
        Get
            Return ResourceManager.GetString("SETTINGS_USED_OUTSIDE_PERIOD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SETTINGS_USERS_TRANGROUPS() As String
        Get
            Return ResourceManager.GetString("SETTINGS_USERS_TRANGROUPS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_ALREADYPRODUCTSATTACHED() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_ALREADYPRODUCTSATTACHED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_ENTEREDNUMBER_BELOW_ASSIGNEDNUMBER() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_ENTEREDNUMBER_BELOW_ASSIGNEDNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_EXCEPTION_ANIMAL_MULTIPLE_BIRTHCOUNTRIES() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_EXCEPTION_ANIMAL_MULTIPLE_BIRTHCOUNTRIES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_EXCEPTION_ANIMAL_MULTIPLE_FATTINGCOUNTRIES() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_EXCEPTION_ANIMAL_MULTIPLE_FATTINGCOUNTRIES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_EXCEPTION_FREEZEDATETIME_DESTINATION_MULTIPLEDATES() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_EXCEPTION_FREEZEDATETIME_DESTINATION_MULTIPLEDATES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_EXCEPTION_FREEZEDATETIME_DESTINATION_NOTEQUAL() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_EXCEPTION_FREEZEDATETIME_DESTINATION_NOTEQUAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_EXCEPTION_FREEZEDATETIME_DESTINATION_WITHDATE_WITHOUTDATE() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_EXCEPTION_FREEZEDATETIME_DESTINATION_WITHDATE_WITHOUTDATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_EXCEPTION_FREEZEDATETIME_SOURCE_MULTIPLEDATES() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_EXCEPTION_FREEZEDATETIME_SOURCE_MULTIPLEDATES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_EXCEPTION_FREEZEDATETIME_SOURCE_NOTEQUAL() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_EXCEPTION_FREEZEDATETIME_SOURCE_NOTEQUAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_EXCEPTION_FREEZEDATETIME_SOURCE_WITHDATE_WITHOUTDATE() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_EXCEPTION_FREEZEDATETIME_SOURCE_WITHDATE_WITHOUTDATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_EXCEPTION_FREEZEPACKAGING_CURRENT_REQUIRED() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_EXCEPTION_FREEZEPACKAGING_CURRENT_REQUIRED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_EXCEPTION_LABEL_DIFFERENTCOMEOSCODE() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_EXCEPTION_LABEL_DIFFERENTCOMEOSCODE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_EXCEPTION_LABEL_INCORRECTLENGTH() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_EXCEPTION_LABEL_INCORRECTLENGTH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_EXCEPTION_LABEL_INCORRECTTYPE_NUMBER() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_EXCEPTION_LABEL_INCORRECTTYPE_NUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_EXCEPTION_LABEL_INCORRECTVALUE() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_EXCEPTION_LABEL_INCORRECTVALUE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_EXCEPTION_LABEL_INVALIDISO2() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_EXCEPTION_LABEL_INVALIDISO2", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_EXCEPTION_LABEL_OUTOFRANGE() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_EXCEPTION_LABEL_OUTOFRANGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_EXCEPTION_LABEL_VALUEISREQUIRED() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_EXCEPTION_LABEL_VALUEISREQUIRED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_EXCEPTION_REFERENCE_DESTINATION_IN_SOURCE() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_EXCEPTION_REFERENCE_DESTINATION_IN_SOURCE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_EXCEPTION_REFERENCE_EMPTYPRODUCT() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_EXCEPTION_REFERENCE_EMPTYPRODUCT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_EXCEPTION_REFERENCE_SOURCE_DESTINATION_EQUAL() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_EXCEPTION_REFERENCE_SOURCE_DESTINATION_EQUAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_EXCEPTION_SLAUGHTER_MULTIPLE_COUNTRIES() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_EXCEPTION_SLAUGHTER_MULTIPLE_COUNTRIES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_EXCEPTION_SLAUGHTER_MULTIPLE_DATES() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_EXCEPTION_SLAUGHTER_MULTIPLE_DATES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_EXCEPTION_SLAUGHTER_MULTIPLE_EGNUMBERS() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_EXCEPTION_SLAUGHTER_MULTIPLE_EGNUMBERS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_FAILEDTOPRINTLABEL_WITHBARCODE() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_FAILEDTOPRINTLABEL_WITHBARCODE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_FAILEDTOPRINTLABEL_WITHOUTBARCODE() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_FAILEDTOPRINTLABEL_WITHOUTBARCODE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_FREEZEPRODUCTSONLYINDIVIDUAL() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_FREEZEPRODUCTSONLYINDIVIDUAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_INVALIDARTICLELOCATION() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_INVALIDARTICLELOCATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_INVALIDARTICLEORDERLINE() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_INVALIDARTICLEORDERLINE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_INVALIDPRODUCTLOCATION() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_INVALIDPRODUCTLOCATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_LABEL_CAT3() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_LABEL_CAT3", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_LABEL_DUPLICATE() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_LABEL_DUPLICATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_LABEL_SLAUGHTER() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_LABEL_SLAUGHTER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_NOREMAININGITEMSONTHISORDERLINE() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_NOREMAININGITEMSONTHISORDERLINE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_NOSLAUGHTERHOUSEPRODUCTFOUND() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_NOSLAUGHTERHOUSEPRODUCTFOUND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_NOWEIGHTENTERED() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_NOWEIGHTENTERED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_ORDERCOMPLETION_FAILED() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_ORDERCOMPLETION_FAILED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_ORDERCOMPLETION_OK() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_ORDERCOMPLETION_OK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_ORDERLINE_UPDATEPRODUCTS() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_ORDERLINE_UPDATEPRODUCTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_ORDERREOPEN_FAILED() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_ORDERREOPEN_FAILED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_ORDERREOPEN_OK() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_ORDERREOPEN_OK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_PRODUCTSATTACHEDTOORDERLINE() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_PRODUCTSATTACHEDTOORDERLINE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_PRODUCTSOURCENOTFOUND() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_PRODUCTSOURCENOTFOUND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_RETURNPRODUCTNOTINGROUP() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_RETURNPRODUCTNOTINGROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_SAVEARTICLEPRODUCTION() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_SAVEARTICLEPRODUCTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_SAVERELATIONARTICLE() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_SAVERELATIONARTICLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_SELECTFIRSTORDERBYCUSTOMER() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_SELECTFIRSTORDERBYCUSTOMER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_SLAUGHTERDATADONOTMATCH() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_SLAUGHTERDATADONOTMATCH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERHOUSE_UNFITFORHUMANCONSUMPTION() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERHOUSE_UNFITFORHUMANCONSUMPTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERINFO_COMPARE_NOANIMALS() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERINFO_COMPARE_NOANIMALS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERINFO_COMPARE_NODATES() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERINFO_COMPARE_NODATES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERINFO_PRELIMINARYINVOICE() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERINFO_PRELIMINARYINVOICE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERINFO_SALDO() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERINFO_SALDO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLAUGHTERINFO_SALDO_CTPKG() As String
        Get
            Return ResourceManager.GetString("SLAUGHTERINFO_SALDO_CTPKG", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLIN_KEYNUMBERS_AVARAGE_WEIGHT() As String
        Get
            Return ResourceManager.GetString("SLIN_KEYNUMBERS_AVARAGE_WEIGHT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLIN_KEYNUMBERS_MEATPERCENTAGE_FROM_ANIMALS_WITH() As String
        Get
            Return ResourceManager.GetString("SLIN_KEYNUMBERS_MEATPERCENTAGE_FROM_ANIMALS_WITH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLIN_KEYNUMBERS_NUMBER_OF_ANIMALS_WITH_HEALTHPROBLEMS() As String
        Get
            Return ResourceManager.GetString("SLIN_KEYNUMBERS_NUMBER_OF_ANIMALS_WITH_HEALTHPROBLEMS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLIN_KEYNUMBERS_NUMBER_OF_HEALTHPROBLEMS() As String
        Get
            Return ResourceManager.GetString("SLIN_KEYNUMBERS_NUMBER_OF_HEALTHPROBLEMS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLIN_KEYNUMBERS_PERCENTAGE_ANIAMALS_WITH_MEATPERCENTAGE() As String
        Get
            Return ResourceManager.GetString("SLIN_KEYNUMBERS_PERCENTAGE_ANIAMALS_WITH_MEATPERCENTAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property SLIN_KEYNUMBERS_PERCENTAGE_ANIMALS_WITH_HEALTHPROBLEMS() As String
        Get
            Return ResourceManager.GetString("SLIN_KEYNUMBERS_PERCENTAGE_ANIMALS_WITH_HEALTHPROBLEMS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_ARTICLE_ACTIVE_ON_RELATION() As String
        Get
            Return ResourceManager.GetString("STAD_ARTICLE_ACTIVE_ON_RELATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_ARTICLE_ACTIVE_ON_WEEKSHEET() As String
        Get
            Return ResourceManager.GetString("STAD_ARTICLE_ACTIVE_ON_WEEKSHEET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_ERORWHILEASSIGNINGDELIVERIESTOUSAGE() As String
        Get
            Return ResourceManager.GetString("STAD_ERORWHILEASSIGNINGDELIVERIESTOUSAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_RELATIONANIMALOVERLAP() As String
        Get
            Return ResourceManager.GetString("STAD_RELATIONANIMALOVERLAP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_RELATIONHERDETAILS_NOREPORTSET() As String
        Get
            Return ResourceManager.GetString("STAD_RELATIONHERDETAILS_NOREPORTSET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_NOTCOMPLETED() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_NOTCOMPLETED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_ANIMALLOSS_ANIMALALREADYENTERED() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_ANIMALLOSS_ANIMALALREADYENTERED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_ANIMALLOSS_ANIMALDEADOUTSIDEMARGIN() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_ANIMALLOSS_ANIMALDEADOUTSIDEMARGIN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_ANIMALLOSS_ANIMALNOTPRESENT() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_ANIMALLOSS_ANIMALNOTPRESENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_ANIMALLOSS_ANIMALREMOVEDNOTDEAD() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_ANIMALLOSS_ANIMALREMOVEDNOTDEAD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_ANIMALLOSS_ANIMALREQUIRED() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_ANIMALLOSS_ANIMALREQUIRED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_ANIMALLOSS_HERDEXCLUDEDWEEKSHEET() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_ANIMALLOSS_HERDEXCLUDEDWEEKSHEET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_ANIMALLOSS_REMARKREQUIRED() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_ANIMALLOSS_REMARKREQUIRED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_ANIMALMOVEMENT_INTOTHEFUTURE() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_ANIMALMOVEMENT_INTOTHEFUTURE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_ANIMALMOVEMENT_MISSINGNUMBEROF() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_ANIMALMOVEMENT_MISSINGNUMBEROF", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_ANIMALMOVEMENT_OUTSIDEWEEKSHEET() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_ANIMALMOVEMENT_OUTSIDEWEEKSHEET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_ANIMALWARRANTY_ANIMALALREADYENTERED() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_ANIMALWARRANTY_ANIMALALREADYENTERED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_ANIMALWARRANTY_NOTREPORTED() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_ANIMALWARRANTY_NOTREPORTED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_CONFIRM_OPENSTEP() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_CONFIRM_OPENSTEP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_CONFIRM_PREVIOUSWEEKSHEET() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_CONFIRM_PREVIOUSWEEKSHEET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_DELIVERY_ARTICLENOTACTIVE() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_DELIVERY_ARTICLENOTACTIVE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_DELIVERY_DRYMATTEROUTSIDERANGE() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_DELIVERY_DRYMATTEROUTSIDERANGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_DELIVERY_INTOTHEFUTURE() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_DELIVERY_INTOTHEFUTURE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_DELIVERY_NEGATIVESTOCKCREATED() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_DELIVERY_NEGATIVESTOCKCREATED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_DELIVERY_NOARTICLE() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_DELIVERY_NOARTICLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_DELIVERY_NODRYMATTER() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_DELIVERY_NODRYMATTER", resourceCulture)
        End Get
    End Property

End Class
