Partial Public Class Language

    Public Shared ReadOnly Property GENERAL_AGE_IN_MONTHS() As String
        Get
            Return ResourceManager.GetString("GENERAL_AGE_IN_MONTHS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AGE_IN_MONTHS_DAYS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_AGE_IN_MONTHS_DAYS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AGE_IN_WEEKS() As String
        Get
            Return ResourceManager.GetString("GENERAL_AGE_IN_WEEKS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AGE_IN_WEEKS_DAYS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_AGE_IN_WEEKS_DAYS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AGE_IN_WEEKS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_AGE_IN_WEEKS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AGE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_AGE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AGEFROM_BEFORE_AGEUNTIL() As String
        Get
            Return ResourceManager.GetString("GENERAL_AGEFROM_BEFORE_AGEUNTIL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AGEINDAYS_ATSLAUGHTER() As String
        Get
            Return ResourceManager.GetString("GENERAL_AGEINDAYS_ATSLAUGHTER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AGENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_AGENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ALERTMANAGEMENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ALERTMANAGEMENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ALERTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_ALERTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ALERTTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ALERTTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ALL() As String
        Get
            Return ResourceManager.GetString("GENERAL_ALL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ALLARTICLES() As String
        Get
            Return ResourceManager.GetString("GENERAL_ALLARTICLES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ALLMESSAGES() As String
        Get
            Return ResourceManager.GetString("GENERAL_ALLMESSAGES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AMOUNT() As String
        Get
            Return ResourceManager.GetString("GENERAL_AMOUNT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AMOUNT_HAS_TO_BE_ENTERED() As String
        Get
            Return ResourceManager.GetString("GENERAL_AMOUNT_HAS_TO_BE_ENTERED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AMOUNT_INCOMING() As String
        Get
            Return ResourceManager.GetString("GENERAL_AMOUNT_INCOMING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AMOUNT_KNOWN() As String
        Get
            Return ResourceManager.GetString("GENERAL_AMOUNT_KNOWN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AMOUNT_OUTGOING() As String
        Get
            Return ResourceManager.GetString("GENERAL_AMOUNT_OUTGOING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AMOUNT_PER_100KG() As String
        Get
            Return ResourceManager.GetString("GENERAL_AMOUNT_PER_100KG", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AMOUNT_PER_100KG_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_AMOUNT_PER_100KG_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AMOUNT_PER_ANIMAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_AMOUNT_PER_ANIMAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AMOUNT_PER_ANIMAL_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_AMOUNT_PER_ANIMAL_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AMOUNT_PER_KG_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_AMOUNT_PER_KG_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AMOUNT_PER_QUANTITY_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_AMOUNT_PER_QUANTITY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AMOUNT_RESULT() As String
        Get
            Return ResourceManager.GetString("GENERAL_AMOUNT_RESULT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AMOUNT_TOTAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_AMOUNT_TOTAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AMOUNT_TOTAL_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_AMOUNT_TOTAL_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AMOUNT_UNKNOWN() As String
        Get
            Return ResourceManager.GetString("GENERAL_AMOUNT_UNKNOWN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AMOUNTDELIVERDCALF() As String
        Get
            Return ResourceManager.GetString("GENERAL_AMOUNTDELIVERDCALF", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANALYSE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANALYSE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AND() As String
        Get
            Return ResourceManager.GetString("GENERAL_AND", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMAL_AGE_DAYS() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMAL_AGE_DAYS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMAL_AGE_DAYS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMAL_AGE_DAYS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMAL_CATEGORY() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMAL_CATEGORY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMAL_LIST() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMAL_LIST", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMAL_PLANNING() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMAL_PLANNING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMAL_RACE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMAL_RACE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMAL_RACE_TYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMAL_RACE_TYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMAL_STATUS() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMAL_STATUS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMAL_SURVIVAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMAL_SURVIVAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMAL_WARRANTY() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMAL_WARRANTY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMALALREADYENTERED() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMALALREADYENTERED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMALDETAILS() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMALDETAILS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMALGROUP() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMALGROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMALLOSS_BYREASON() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMALLOSS_BYREASON", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMALLOSS_CUMULATIVE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMALLOSS_CUMULATIVE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMALMOVEMENTTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMALMOVEMENTTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMALMOVEMENTTYPE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMALMOVEMENTTYPE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMALMOVEMENTTYPES() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMALMOVEMENTTYPES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMALNOTPRESENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMALNOTPRESENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMALNOTPRESENTATDATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMALNOTPRESENTATDATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMALS() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMALS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMALSPRESENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMALSPRESENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMALSTATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMALSTATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMALSTATE_ALIVE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMALSTATE_ALIVE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMALSTATE_ALL() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMALSTATE_ALL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMALSTATE_LOSS() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMALSTATE_LOSS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMALTAG_TYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMALTAG_TYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMALTAG_WORKNUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMALTAG_WORKNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMALTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMALTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANIMALWARRANTY_NOT_IN_THIS_WEEKSHEET() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANIMALWARRANTY_NOT_IN_THIS_WEEKSHEET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANTIBIOTICS() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANTIBIOTICS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ANTIBIOTICS_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ANTIBIOTICS_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_APPLICATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_APPLICATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_APPLICATIONALREADYRUNNING() As String
        Get
            Return ResourceManager.GetString("GENERAL_APPLICATIONALREADYRUNNING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_APRIL() As String
        Get
            Return ResourceManager.GetString("GENERAL_APRIL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_APRIL_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_APRIL_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARCHIVE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARCHIVE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARRIVAL() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARRIVAL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARRIVAL_AGE_IN_DAYS() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARRIVAL_AGE_IN_DAYS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARRIVAL_AGE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARRIVAL_AGE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARRIVAL_ANIMALS() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARRIVAL_ANIMALS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARRIVAL_BIRTH() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARRIVAL_BIRTH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARRIVAL_DATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARRIVAL_DATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARRIVAL_DATE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARRIVAL_DATE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARRIVAL_ENDDATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARRIVAL_ENDDATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARRIVAL_MOVEMENTTYPE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARRIVAL_MOVEMENTTYPE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARRIVAL_NUMBEROF() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARRIVAL_NUMBEROF", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARRIVAL_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARRIVAL_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARRIVAL_STARTDATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARRIVAL_STARTDATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARRIVAL_WEIGHT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARRIVAL_WEIGHT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARRIVALGROUP() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARRIVALGROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARTICLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARTICLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARTICLE_NOT_AVAILABLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARTICLE_NOT_AVAILABLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARTICLE_OVERVIEW() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARTICLE_OVERVIEW", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARTICLE_PACKAGING() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARTICLE_PACKAGING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARTICLE_PRODUCTION() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARTICLE_PRODUCTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARTICLE_SELECTION() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARTICLE_SELECTION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARTICLECONTENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARTICLECONTENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARTICLEDIVIDING() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARTICLEDIVIDING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARTICLEFEEDTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARTICLEFEEDTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARTICLEFEEDTYPES() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARTICLEFEEDTYPES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARTICLEGROUP() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARTICLEGROUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARTICLEGROUP_MAIN() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARTICLEGROUP_MAIN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARTICLEGROUP_MAIN_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARTICLEGROUP_MAIN_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ARTICLES() As String
        Get
            Return ResourceManager.GetString("GENERAL_ARTICLES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ASCENDING() As String
        Get
            Return ResourceManager.GetString("GENERAL_ASCENDING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ASSIGN() As String
        Get
            Return ResourceManager.GetString("GENERAL_ASSIGN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ASSIGNED() As String
        Get
            Return ResourceManager.GetString("GENERAL_ASSIGNED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ASSIGNMENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ASSIGNMENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ATTACHMENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_ATTACHMENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ATTACHMENTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_ATTACHMENTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_ATTENTIONS() As String
        Get
            Return ResourceManager.GetString("GENERAL_ATTENTIONS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AUGUST() As String
        Get
            Return ResourceManager.GetString("GENERAL_AUGUST", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AUGUST_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_AUGUST_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AUTHORIZATED_NOTSET() As String
        Get
            Return ResourceManager.GetString("GENERAL_AUTHORIZATED_NOTSET", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AUTHORIZATION_FAILED() As String
        Get
            Return ResourceManager.GetString("GENERAL_AUTHORIZATION_FAILED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AUTHORIZATION_LOAD() As String
        Get
            Return ResourceManager.GetString("GENERAL_AUTHORIZATION_LOAD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AUTHORIZATION_NOTLOADED() As String
        Get
            Return ResourceManager.GetString("GENERAL_AUTHORIZATION_NOTLOADED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AUTHORIZATION_RVO() As String
        Get
            Return ResourceManager.GetString("GENERAL_AUTHORIZATION_RVO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AUTHORIZATION_RVO_CONFIRM() As String
        Get
            Return ResourceManager.GetString("GENERAL_AUTHORIZATION_RVO_CONFIRM", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AUTHORIZATION_SAVE() As String
        Get
            Return ResourceManager.GetString("GENERAL_AUTHORIZATION_SAVE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AUTHORIZED() As String
        Get
            Return ResourceManager.GetString("GENERAL_AUTHORIZED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AUTOMATIC() As String
        Get
            Return ResourceManager.GetString("GENERAL_AUTOMATIC", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AVAILABLE() As String
        Get
            Return ResourceManager.GetString("GENERAL_AVAILABLE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AVERAGE() As String
        Get
            Return ResourceManager.GetString("GENERAL_AVERAGE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AVERAGE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_AVERAGE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AVERAGEUP() As String
        Get
            Return ResourceManager.GetString("GENERAL_AVERAGEUP", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AVERAGEUP_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_AVERAGEUP_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AXIS_X() As String
        Get
            Return ResourceManager.GetString("GENERAL_AXIS_X", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_AXIS_Y() As String
        Get
            Return ResourceManager.GetString("GENERAL_AXIS_Y", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BACK() As String
        Get
            Return ResourceManager.GetString("GENERAL_BACK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BACON() As String
        Get
            Return ResourceManager.GetString("GENERAL_BACON", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BALANCE() As String
        Get
            Return ResourceManager.GetString("GENERAL_BALANCE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BARCODE() As String
        Get
            Return ResourceManager.GetString("GENERAL_BARCODE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BASE() As String
        Get
            Return ResourceManager.GetString("GENERAL_BASE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BASEDON() As String
        Get
            Return ResourceManager.GetString("GENERAL_BASEDON", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BATCHNUMBER() As String
        Get
            Return ResourceManager.GetString("GENERAL_BATCHNUMBER", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BATCHNUMBER_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_BATCHNUMBER_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BATTERY() As String
        Get
            Return ResourceManager.GetString("GENERAL_BATTERY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BEEFINESS() As String
        Get
            Return ResourceManager.GetString("GENERAL_BEEFINESS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BEGIN() As String
        Get
            Return ResourceManager.GetString("GENERAL_BEGIN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BIRTH() As String
        Get
            Return ResourceManager.GetString("GENERAL_BIRTH", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BIRTH_DATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_BIRTH_DATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BIRTH_DATE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_BIRTH_DATE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BIRTH_FACILITY() As String
        Get
            Return ResourceManager.GetString("GENERAL_BIRTH_FACILITY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BIRTH_IN() As String
        Get
            Return ResourceManager.GetString("GENERAL_BIRTH_IN", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BIRTH_WEIGHT() As String
        Get
            Return ResourceManager.GetString("GENERAL_BIRTH_WEIGHT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BLOCKING_STATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_BLOCKING_STATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BLOCKING_STATE_COMMENT() As String
        Get
            Return ResourceManager.GetString("GENERAL_BLOCKING_STATE_COMMENT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BLOOD() As String
        Get
            Return ResourceManager.GetString("GENERAL_BLOOD", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BLOODTUBE() As String
        Get
            Return ResourceManager.GetString("GENERAL_BLOODTUBE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BOAR() As String
        Get
            Return ResourceManager.GetString("GENERAL_BOAR", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BOAR_NO() As String
        Get
            Return ResourceManager.GetString("GENERAL_BOAR_NO", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BOVINE() As String
        Get
            Return ResourceManager.GetString("GENERAL_BOVINE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BOVINE_YOUNG() As String
        Get
            Return ResourceManager.GetString("GENERAL_BOVINE_YOUNG", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BOX() As String
        Get
            Return ResourceManager.GetString("GENERAL_BOX", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BOX_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_BOX_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BREED() As String
        Get
            Return ResourceManager.GetString("GENERAL_BREED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BREED_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_BREED_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BREED_TYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_BREED_TYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BRIGHTCODE() As String
        Get
            Return ResourceManager.GetString("GENERAL_BRIGHTCODE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BRIGHTMAIL() As String
        Get
            Return ResourceManager.GetString("GENERAL_BRIGHTMAIL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BROWSERTYPE() As String
        Get
            Return ResourceManager.GetString("GENERAL_BROWSERTYPE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BULKTRUCK() As String
        Get
            Return ResourceManager.GetString("GENERAL_BULKTRUCK", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BUSYDOWNLOADING() As String
        Get
            Return ResourceManager.GetString("GENERAL_BUSYDOWNLOADING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BUSYLOADING() As String
        Get
            Return ResourceManager.GetString("GENERAL_BUSYLOADING", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BY() As String
        Get
            Return ResourceManager.GetString("GENERAL_BY", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BYFIRSTDELIVERYDATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_BYFIRSTDELIVERYDATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BYLASTDELIVERYDATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_BYLASTDELIVERYDATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BYPRODUCT() As String
        Get
            Return ResourceManager.GetString("GENERAL_BYPRODUCT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BYPRODUCT_CUMULATIVE_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_BYPRODUCT_CUMULATIVE_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BYPRODUCT_DAY_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_BYPRODUCT_DAY_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_BYPRODUCT_FEEDING_SHORT() As String
        Get
            Return ResourceManager.GetString("GENERAL_BYPRODUCT_FEEDING_SHORT", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CALCULATE() As String
        Get
            Return ResourceManager.GetString("GENERAL_CALCULATE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CALCULATE_BASEDON_FEEDDELIVERIES() As String
        Get
            Return ResourceManager.GetString("GENERAL_CALCULATE_BASEDON_FEEDDELIVERIES", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CALCULATE_BASEDON_HERDDETAILS() As String
        Get
            Return ResourceManager.GetString("GENERAL_CALCULATE_BASEDON_HERDDETAILS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CALCULATE_BASEDONFEEDSCHEDULE() As String
        Get
            Return ResourceManager.GetString("GENERAL_CALCULATE_BASEDONFEEDSCHEDULE", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CALCULATE_INTERESTS() As String
        Get
            Return ResourceManager.GetString("GENERAL_CALCULATE_INTERESTS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CALCULATE_NORMS() As String
        Get
            Return ResourceManager.GetString("GENERAL_CALCULATE_NORMS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CALCULATED() As String
        Get
            Return ResourceManager.GetString("GENERAL_CALCULATED", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CALCULATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_CALCULATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CALF() As String
        Get
            Return ResourceManager.GetString("GENERAL_CALF", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CANALIZATION() As String
        Get
            Return ResourceManager.GetString("GENERAL_CANALIZATION", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CANCEL() As String
        Get
            Return ResourceManager.GetString("GENERAL_CANCEL", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CARCASS() As String
        Get
            Return ResourceManager.GetString("GENERAL_CARCASS", resourceCulture)
        End Get
    End Property

    Public Shared ReadOnly Property GENERAL_CARD() As String
        Get
            Return ResourceManager.GetString("GENERAL_CARD", resourceCulture)
        End Get
    End Property

End Class
