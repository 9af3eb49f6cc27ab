'''<summary>
'''  Een sterk getypeerde resourceklasse voor het zoeken van gelokaliseerde tekenreeksen enzovoort.
'''</summary>
Partial Public Class Language

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STAD_VALIDATION_WEEKSHEET_PART_DELIVERY_NOQUANTITY op.
    '''</summary>
    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_DELIVERY_NOQUANTITY() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_DELIVERY_NOQUANTITY", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STAD_VALIDATION_WEEKSHEET_PART_DELIVERY_OUTSIDEWEEKSHEET op.
    '''</summary>
    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_DELIVERY_OUTSIDEWEEKSHEET() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_DELIVERY_OUTSIDEWEEKSHEET", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STAD_VALIDATION_WEEKSHEET_PART_NOTCOMPLETED op.
    '''</summary>
    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_NOTCOMPLETED() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_NOTCOMPLETED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STAD_VALIDATION_WEEKSHEET_PART_RATE_NORATE op.
    '''</summary>
    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_RATE_NORATE() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_RATE_NORATE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STAD_VALIDATION_WEEKSHEET_PART_RATE_NOSCORE op.
    '''</summary>
    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_RATE_NOSCORE() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_RATE_NOSCORE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STAD_VALIDATION_WEEKSHEET_PART_STOCK_ABOVEMAXIMUM op.
    '''</summary>
    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_STOCK_ABOVEMAXIMUM() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_STOCK_ABOVEMAXIMUM", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STAD_VALIDATION_WEEKSHEET_PART_STOCK_ARTICLEMISSING op.
    '''</summary>
    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_STOCK_ARTICLEMISSING() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_STOCK_ARTICLEMISSING", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STAD_VALIDATION_WEEKSHEET_PART_STOCK_ARTICLENOTACTIVE op.
    '''</summary>
    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_STOCK_ARTICLENOTACTIVE() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_STOCK_ARTICLENOTACTIVE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STAD_VALIDATION_WEEKSHEET_PART_STOCK_INTOTHEFUTURE op.
    '''</summary>
    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_STOCK_INTOTHEFUTURE() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_STOCK_INTOTHEFUTURE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STAD_VALIDATION_WEEKSHEET_PART_STOCK_NEGATIVESTOCK op.
    '''</summary>
    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_STOCK_NEGATIVESTOCK() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_STOCK_NEGATIVESTOCK", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STAD_VALIDATION_WEEKSHEET_PART_STOCK_NOARTICLE op.
    '''</summary>
    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_STOCK_NOARTICLE() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_STOCK_NOARTICLE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STAD_VALIDATION_WEEKSHEET_PART_USAGE_ABOVEMAXIMUM op.
    '''</summary>
    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_USAGE_ABOVEMAXIMUM() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_USAGE_ABOVEMAXIMUM", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STAD_VALIDATION_WEEKSHEET_PART_USAGE_ARTICLENOTACTIVE op.
    '''</summary>
    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_USAGE_ARTICLENOTACTIVE() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_USAGE_ARTICLENOTACTIVE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STAD_VALIDATION_WEEKSHEET_PART_USAGE_DAYPARTMISSING op.
    '''</summary>
    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_USAGE_DAYPARTMISSING() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_USAGE_DAYPARTMISSING", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STAD_VALIDATION_WEEKSHEET_PART_USAGE_DIFFERENCECALCANDENTERED op.
    '''</summary>
    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_USAGE_DIFFERENCECALCANDENTERED() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_USAGE_DIFFERENCECALCANDENTERED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STAD_VALIDATION_WEEKSHEET_PART_USAGE_FEEDTYPEMISSING op.
    '''</summary>
    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_USAGE_FEEDTYPEMISSING() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_USAGE_FEEDTYPEMISSING", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STAD_VALIDATION_WEEKSHEET_PART_USAGE_HERDMISSINGUSAGE op.
    '''</summary>
    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_USAGE_HERDMISSINGUSAGE() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_USAGE_HERDMISSINGUSAGE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STAD_VALIDATION_WEEKSHEET_PART_USAGE_HERDNOTACTIVE op.
    '''</summary>
    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_USAGE_HERDNOTACTIVE() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_USAGE_HERDNOTACTIVE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STAD_VALIDATION_WEEKSHEET_PART_USAGE_NEGATIVEUSAGE op.
    '''</summary>
    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_USAGE_NEGATIVEUSAGE() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_USAGE_NEGATIVEUSAGE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STAD_VALIDATION_WEEKSHEET_PART_USAGE_NOARTICLE op.
    '''</summary>
    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_USAGE_NOARTICLE() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_USAGE_NOARTICLE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STAD_VALIDATION_WEEKSHEET_PART_USAGE_NOHERD op.
    '''</summary>
    Public Shared ReadOnly Property STAD_VALIDATION_WEEKSHEET_PART_USAGE_NOHERD() As String
        Get
            Return ResourceManager.GetString("STAD_VALIDATION_WEEKSHEET_PART_USAGE_NOHERD", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_AMOUNT op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_AMOUNT() As String
        Get
            Return ResourceManager.GetString("STATISTICS_AMOUNT", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_BASEORDERSCOMPLETED op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_BASEORDERSCOMPLETED() As String
        Get
            Return ResourceManager.GetString("STATISTICS_BASEORDERSCOMPLETED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_EXCHACTIVITIESREGISTERED op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_EXCHACTIVITIESREGISTERED() As String
        Get
            Return ResourceManager.GetString("STATISTICS_EXCHACTIVITIESREGISTERED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_EXCHMESSAGESCREATED op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_EXCHMESSAGESCREATED() As String
        Get
            Return ResourceManager.GetString("STATISTICS_EXCHMESSAGESCREATED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_EXCHMESSAGESSENDATTACHMENTS op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_EXCHMESSAGESSENDATTACHMENTS() As String
        Get
            Return ResourceManager.GetString("STATISTICS_EXCHMESSAGESSENDATTACHMENTS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_EXCHMESSAGESSENDEMAIL op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_EXCHMESSAGESSENDEMAIL() As String
        Get
            Return ResourceManager.GetString("STATISTICS_EXCHMESSAGESSENDEMAIL", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_EXCHMESSAGESSENDINVOICE op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_EXCHMESSAGESSENDINVOICE() As String
        Get
            Return ResourceManager.GetString("STATISTICS_EXCHMESSAGESSENDINVOICE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_EXCHMESSAGESSENDOTHER op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_EXCHMESSAGESSENDOTHER() As String
        Get
            Return ResourceManager.GetString("STATISTICS_EXCHMESSAGESSENDOTHER", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_FDORORDERLINESCOMPLETED op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_FDORORDERLINESCOMPLETED() As String
        Get
            Return ResourceManager.GetString("STATISTICS_FDORORDERLINESCOMPLETED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_FDORORDERSCOMPLETED op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_FDORORDERSCOMPLETED() As String
        Get
            Return ResourceManager.GetString("STATISTICS_FDORORDERSCOMPLETED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_FILESIZE op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_FILESIZE() As String
        Get
            Return ResourceManager.GetString("STATISTICS_FILESIZE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_KNBAARTICLECONTENTSCREATED op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_KNBAARTICLECONTENTSCREATED() As String
        Get
            Return ResourceManager.GetString("STATISTICS_KNBAARTICLECONTENTSCREATED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_KNBAARTICLESCREATED op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_KNBAARTICLESCREATED() As String
        Get
            Return ResourceManager.GetString("STATISTICS_KNBAARTICLESCREATED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_SLININVOICE op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_SLININVOICE() As String
        Get
            Return ResourceManager.GetString("STATISTICS_SLININVOICE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_SLININVOICELINE op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_SLININVOICELINE() As String
        Get
            Return ResourceManager.GetString("STATISTICS_SLININVOICELINE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_STADRELATIONANIMALSARRIVED op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_STADRELATIONANIMALSARRIVED() As String
        Get
            Return ResourceManager.GetString("STATISTICS_STADRELATIONANIMALSARRIVED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_STADRELATIONHERDSSTARTED op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_STADRELATIONHERDSSTARTED() As String
        Get
            Return ResourceManager.GetString("STATISTICS_STADRELATIONHERDSSTARTED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_STADRELATIONWEEKSHEETPARTSENDED op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_STADRELATIONWEEKSHEETPARTSENDED() As String
        Get
            Return ResourceManager.GetString("STATISTICS_STADRELATIONWEEKSHEETPARTSENDED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_STADRELATIONWEEKSHEETSENDED op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_STADRELATIONWEEKSHEETSENDED() As String
        Get
            Return ResourceManager.GetString("STATISTICS_STADRELATIONWEEKSHEETSENDED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_USERSCREATED op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_USERSCREATED() As String
        Get
            Return ResourceManager.GetString("STATISTICS_USERSCREATED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_WEBSERVICEREQUESTS op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_WEBSERVICEREQUESTS() As String
        Get
            Return ResourceManager.GetString("STATISTICS_WEBSERVICEREQUESTS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_WEBSERVICESESSIONS op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_WEBSERVICESESSIONS() As String
        Get
            Return ResourceManager.GetString("STATISTICS_WEBSERVICESESSIONS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_WEBSITEREQUESTS op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_WEBSITEREQUESTS() As String
        Get
            Return ResourceManager.GetString("STATISTICS_WEBSITEREQUESTS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die STATISTICS_WEBSITESESSIONS op.
    '''</summary>
    Public Shared ReadOnly Property STATISTICS_WEBSITESESSIONS() As String
        Get
            Return ResourceManager.GetString("STATISTICS_WEBSITESESSIONS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRAN_ANIMALMARKEDREFUSED op.
    '''</summary>
    Public Shared ReadOnly Property TRAN_ANIMALMARKEDREFUSED() As String
        Get
            Return ResourceManager.GetString("TRAN_ANIMALMARKEDREFUSED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRAN_VALIDATION_ANIMALREGISTRATION_ENDREASON op.
    '''</summary>
    Public Shared ReadOnly Property TRAN_VALIDATION_ANIMALREGISTRATION_ENDREASON() As String
        Get
            Return ResourceManager.GetString("TRAN_VALIDATION_ANIMALREGISTRATION_ENDREASON", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRAN_VALIDATION_ANIMALREGISTRATION_NOTATFARM op.
    '''</summary>
    Public Shared ReadOnly Property TRAN_VALIDATION_ANIMALREGISTRATION_NOTATFARM() As String
        Get
            Return ResourceManager.GetString("TRAN_VALIDATION_ANIMALREGISTRATION_NOTATFARM", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRAN_VALIDATION_ANIMALREGISTRATION_REFUSED op.
    '''</summary>
    Public Shared ReadOnly Property TRAN_VALIDATION_ANIMALREGISTRATION_REFUSED() As String
        Get
            Return ResourceManager.GetString("TRAN_VALIDATION_ANIMALREGISTRATION_REFUSED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRAN_VALIDATION_ANIMALREGISTRATION_WARNING op.
    '''</summary>
    Public Shared ReadOnly Property TRAN_VALIDATION_ANIMALREGISTRATION_WARNING() As String
        Get
            Return ResourceManager.GetString("TRAN_VALIDATION_ANIMALREGISTRATION_WARNING", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_ANIMALREGISTRATIONS op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_ANIMALREGISTRATIONS() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_ANIMALREGISTRATIONS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_CONFLICTS op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_CONFLICTS() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_CONFLICTS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_GROUP_DETAIL_TITLE op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_GROUP_DETAIL_TITLE() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_GROUP_DETAIL_TITLE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_GROUP_EXCEPTION_ALREADYCOMPLETED op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_GROUP_EXCEPTION_ALREADYCOMPLETED() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_GROUP_EXCEPTION_ALREADYCOMPLETED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_GROUP_EXCEPTION_ALREADYDELETED op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_GROUP_EXCEPTION_ALREADYDELETED() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_GROUP_EXCEPTION_ALREADYDELETED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_GROUP_EXCEPTION_INVALIDKVSSTATE op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_GROUP_EXCEPTION_INVALIDKVSSTATE() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_GROUP_EXCEPTION_INVALIDKVSSTATE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_GROUP_EXCEPTION_PERMISSIONDENIED op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_GROUP_EXCEPTION_PERMISSIONDENIED() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_GROUP_EXCEPTION_PERMISSIONDENIED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_GROUP_PROFILE_TITLE op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_GROUP_PROFILE_TITLE() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_GROUP_PROFILE_TITLE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_GROUPALREADYDELETED op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_GROUPALREADYDELETED() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_GROUPALREADYDELETED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_GROUPALREADYKVSCOMPLETED op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_GROUPALREADYKVSCOMPLETED() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_GROUPALREADYKVSCOMPLETED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_GROUPALREADYKVSREGISTERED op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_GROUPALREADYKVSREGISTERED() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_GROUPALREADYKVSREGISTERED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_GROUPDELETEDENIED op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_GROUPDELETEDENIED() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_GROUPDELETEDENIED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_GROUPITEM_DOYOUWANTTOCHECKTHEFOLLOWINGITEMS op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_GROUPITEM_DOYOUWANTTOCHECKTHEFOLLOWINGITEMS() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_GROUPITEM_DOYOUWANTTOCHECKTHEFOLLOWINGITEMS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_GROUPITEM_EXCEPTION_INVALIDKVSSTATE op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_GROUPITEM_EXCEPTION_INVALIDKVSSTATE() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_GROUPITEM_EXCEPTION_INVALIDKVSSTATE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_GROUPITEM_EXCEPTION_NOTACCEPTED op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_GROUPITEM_EXCEPTION_NOTACCEPTED() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_GROUPITEM_EXCEPTION_NOTACCEPTED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_ITEM_ALREADY_IN_GROUP op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_ITEM_ALREADY_IN_GROUP() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_ITEM_ALREADY_IN_GROUP", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_ITEM_DETAIL_TITLE op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_ITEM_DETAIL_TITLE() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_ITEM_DETAIL_TITLE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_ITEM_OVERVIEW_TITLE op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_ITEM_OVERVIEW_TITLE() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_ITEM_OVERVIEW_TITLE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_ITEM_SEARCH_TITLE op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_ITEM_SEARCH_TITLE() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_ITEM_SEARCH_TITLE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_ITEMALREADYKVSCOMPLETED op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_ITEMALREADYKVSCOMPLETED() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_ITEMALREADYKVSCOMPLETED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_ITEMALREADYKVSREGISTERED op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_ITEMALREADYKVSREGISTERED() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_ITEMALREADYKVSREGISTERED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_KVSDELETEACTIVE op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_KVSDELETEACTIVE() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_KVSDELETEACTIVE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_KVSDELETEACTIVEOK op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_KVSDELETEACTIVEOK() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_KVSDELETEACTIVEOK", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_KVSVALIDATION op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_KVSVALIDATION() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_KVSVALIDATION", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_KVSVALIDATION_FAILED op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_KVSVALIDATION_FAILED() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_KVSVALIDATION_FAILED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_KVSVALIDATION_OK op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_KVSVALIDATION_OK() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_KVSVALIDATION_OK", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_NOTTRANPORTDIGNITY op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_NOTTRANPORTDIGNITY() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_NOTTRANPORTDIGNITY", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_REGISTERANIMAL op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_REGISTERANIMAL() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_REGISTERANIMAL", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_REPORTTO op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_REPORTTO() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_REPORTTO", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_TRANSPORTDOCUMENT_DETAILSDESTINATION op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_TRANSPORTDOCUMENT_DETAILSDESTINATION() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_TRANSPORTDOCUMENT_DETAILSDESTINATION", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_TRANSPORTDOCUMENT_DETAILSTRANSPORT op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_TRANSPORTDOCUMENT_DETAILSTRANSPORT() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_TRANSPORTDOCUMENT_DETAILSTRANSPORT", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_TRANSPORTDOCUMENT_DETAILSTRANSPORTER op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_TRANSPORTDOCUMENT_DETAILSTRANSPORTER() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_TRANSPORTDOCUMENT_DETAILSTRANSPORTER", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_TRANSPORTDOCUMENT_LOGBOOKRO op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_TRANSPORTDOCUMENT_LOGBOOKRO() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_TRANSPORTDOCUMENT_LOGBOOKRO", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_TRANSPORTDOCUMENT_LOGBOOKRO_SIGNITURE op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_TRANSPORTDOCUMENT_LOGBOOKRO_SIGNITURE() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_TRANSPORTDOCUMENT_LOGBOOKRO_SIGNITURE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_TRANSPORTDOCUMENT_UBN op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_TRANSPORTDOCUMENT_UBN() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_TRANSPORTDOCUMENT_UBN", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_WEIGHTABOVE36KG op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_WEIGHTABOVE36KG() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_WEIGHTABOVE36KG", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die TRANSPORT_WEIGHTABOVE36KG_SHORT op.
    '''</summary>
    Public Shared ReadOnly Property TRANSPORT_WEIGHTABOVE36KG_SHORT() As String
        Get
            Return ResourceManager.GetString("TRANSPORT_WEIGHTABOVE36KG_SHORT", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USER_OVERVIEW_BASE_ORDERS op.
    '''</summary>
    Public Shared ReadOnly Property USER_OVERVIEW_BASE_ORDERS() As String
        Get
            Return ResourceManager.GetString("USER_OVERVIEW_BASE_ORDERS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USER_OVERVIEW_FEEDORDER_ORDERS op.
    '''</summary>
    Public Shared ReadOnly Property USER_OVERVIEW_FEEDORDER_ORDERS() As String
        Get
            Return ResourceManager.GetString("USER_OVERVIEW_FEEDORDER_ORDERS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USER_OVERVIEW_MESSAGES op.
    '''</summary>
    Public Shared ReadOnly Property USER_OVERVIEW_MESSAGES() As String
        Get
            Return ResourceManager.GetString("USER_OVERVIEW_MESSAGES", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USER_OVERVIEW_NOTES op.
    '''</summary>
    Public Shared ReadOnly Property USER_OVERVIEW_NOTES() As String
        Get
            Return ResourceManager.GetString("USER_OVERVIEW_NOTES", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USER_OVERVIEW_RELATIONANIMALS op.
    '''</summary>
    Public Shared ReadOnly Property USER_OVERVIEW_RELATIONANIMALS() As String
        Get
            Return ResourceManager.GetString("USER_OVERVIEW_RELATIONANIMALS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USER_OVERVIEW_RELATIONHERDS op.
    '''</summary>
    Public Shared ReadOnly Property USER_OVERVIEW_RELATIONHERDS() As String
        Get
            Return ResourceManager.GetString("USER_OVERVIEW_RELATIONHERDS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USER_OVERVIEW_SLAUGHTERINFO_INVOICES op.
    '''</summary>
    Public Shared ReadOnly Property USER_OVERVIEW_SLAUGHTERINFO_INVOICES() As String
        Get
            Return ResourceManager.GetString("USER_OVERVIEW_SLAUGHTERINFO_INVOICES", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USER_OVERVIEW_STABLEADMINISTRATION_WEEKSHEETS op.
    '''</summary>
    Public Shared ReadOnly Property USER_OVERVIEW_STABLEADMINISTRATION_WEEKSHEETS() As String
        Get
            Return ResourceManager.GetString("USER_OVERVIEW_STABLEADMINISTRATION_WEEKSHEETS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USER_OVERVIEW_TRANSPORT_DESTINATION_GROUPS op.
    '''</summary>
    Public Shared ReadOnly Property USER_OVERVIEW_TRANSPORT_DESTINATION_GROUPS() As String
        Get
            Return ResourceManager.GetString("USER_OVERVIEW_TRANSPORT_DESTINATION_GROUPS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USER_OVERVIEW_TRANSPORT_DRIVER_GROUPS op.
    '''</summary>
    Public Shared ReadOnly Property USER_OVERVIEW_TRANSPORT_DRIVER_GROUPS() As String
        Get
            Return ResourceManager.GetString("USER_OVERVIEW_TRANSPORT_DRIVER_GROUPS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USER_OVERVIEW_TRANSPORT_ORIGIN_ANIMALREGISTRATIONS op.
    '''</summary>
    Public Shared ReadOnly Property USER_OVERVIEW_TRANSPORT_ORIGIN_ANIMALREGISTRATIONS() As String
        Get
            Return ResourceManager.GetString("USER_OVERVIEW_TRANSPORT_ORIGIN_ANIMALREGISTRATIONS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USER_OVERVIEW_TRANSPORT_TRADER_ANIMALREGISTRATIONS op.
    '''</summary>
    Public Shared ReadOnly Property USER_OVERVIEW_TRANSPORT_TRADER_ANIMALREGISTRATIONS() As String
        Get
            Return ResourceManager.GetString("USER_OVERVIEW_TRANSPORT_TRADER_ANIMALREGISTRATIONS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USER_OVERVIEW_TRANSPORT_TRADER_GROUPS op.
    '''</summary>
    Public Shared ReadOnly Property USER_OVERVIEW_TRANSPORT_TRADER_GROUPS() As String
        Get
            Return ResourceManager.GetString("USER_OVERVIEW_TRANSPORT_TRADER_GROUPS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USER_OVERVIEW_TRANSPORT_TRANSPORTER_GROUPS op.
    '''</summary>
    Public Shared ReadOnly Property USER_OVERVIEW_TRANSPORT_TRANSPORTER_GROUPS() As String
        Get
            Return ResourceManager.GetString("USER_OVERVIEW_TRANSPORT_TRANSPORTER_GROUPS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USER_OVERVIEW_USERRELATIONS op.
    '''</summary>
    Public Shared ReadOnly Property USER_OVERVIEW_USERRELATIONS() As String
        Get
            Return ResourceManager.GetString("USER_OVERVIEW_USERRELATIONS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USER_SETUP_CORRECTDETAILSREQUIRED op.
    '''</summary>
    Public Shared ReadOnly Property USER_SETUP_CORRECTDETAILSREQUIRED() As String
        Get
            Return ResourceManager.GetString("USER_SETUP_CORRECTDETAILSREQUIRED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USERS_OVERVIEW_ADDEDIT_LOGININFO_EMAILALREADYINUSE op.
    '''</summary>
    Public Shared ReadOnly Property USERS_OVERVIEW_ADDEDIT_LOGININFO_EMAILALREADYINUSE() As String
        Get
            Return ResourceManager.GetString("USERS_OVERVIEW_ADDEDIT_LOGININFO_EMAILALREADYINUSE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USERS_OVERVIEW_ADDEDIT_LOGININFO_PASSWORD_COMMENT op.
    '''</summary>
    Public Shared ReadOnly Property USERS_OVERVIEW_ADDEDIT_LOGININFO_PASSWORD_COMMENT() As String
        Get
            Return ResourceManager.GetString("USERS_OVERVIEW_ADDEDIT_LOGININFO_PASSWORD_COMMENT", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USERS_OVERVIEW_ADDEDIT_LOGININFO_USERNAMEALREADYEXSISTS op.
    '''</summary>
    Public Shared ReadOnly Property USERS_OVERVIEW_ADDEDIT_LOGININFO_USERNAMEALREADYEXSISTS() As String
        Get
            Return ResourceManager.GetString("USERS_OVERVIEW_ADDEDIT_LOGININFO_USERNAMEALREADYEXSISTS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USERS_OVERVIEW_PASSWORD_FAILED_CREATING op.
    '''</summary>
    Public Shared ReadOnly Property USERS_OVERVIEW_PASSWORD_FAILED_CREATING() As String
        Get
            Return ResourceManager.GetString("USERS_OVERVIEW_PASSWORD_FAILED_CREATING", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USERS_OVERVIEW_PASSWORD_FAILED_SENDING op.
    '''</summary>
    Public Shared ReadOnly Property USERS_OVERVIEW_PASSWORD_FAILED_SENDING() As String
        Get
            Return ResourceManager.GetString("USERS_OVERVIEW_PASSWORD_FAILED_SENDING", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USERS_OVERVIEW_PASSWORD_FAILED_USERNOTFOUND op.
    '''</summary>
    Public Shared ReadOnly Property USERS_OVERVIEW_PASSWORD_FAILED_USERNOTFOUND() As String
        Get
            Return ResourceManager.GetString("USERS_OVERVIEW_PASSWORD_FAILED_USERNOTFOUND", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USERS_OVERVIEW_PASSWORD_MESSAGE op.
    '''</summary>
    Public Shared ReadOnly Property USERS_OVERVIEW_PASSWORD_MESSAGE() As String
        Get
            Return ResourceManager.GetString("USERS_OVERVIEW_PASSWORD_MESSAGE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USERS_OVERVIEW_PASSWORD_POLICY op.
    '''</summary>
    Public Shared ReadOnly Property USERS_OVERVIEW_PASSWORD_POLICY() As String
        Get
            Return ResourceManager.GetString("USERS_OVERVIEW_PASSWORD_POLICY", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USERS_OVERVIEW_PASSWORD_POLICY_LENGTH op.
    '''</summary>
    Public Shared ReadOnly Property USERS_OVERVIEW_PASSWORD_POLICY_LENGTH() As String
        Get
            Return ResourceManager.GetString("USERS_OVERVIEW_PASSWORD_POLICY_LENGTH", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die USERS_OVERVIEW_USERNAME_POLICY_LENGTH op.
    '''</summary>
    Public Shared ReadOnly Property USERS_OVERVIEW_USERNAME_POLICY_LENGTH() As String
        Get
            Return ResourceManager.GetString("USERS_OVERVIEW_USERNAME_POLICY_LENGTH", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die VALIDATION_FIELDREQUIRED op.
    '''</summary>
    Public Shared ReadOnly Property VALIDATION_FIELDREQUIRED() As String
        Get
            Return ResourceManager.GetString("VALIDATION_FIELDREQUIRED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die VALIDATION_INPUTDOUBLE op.
    '''</summary>
    Public Shared ReadOnly Property VALIDATION_INPUTDOUBLE() As String
        Get
            Return ResourceManager.GetString("VALIDATION_INPUTDOUBLE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die VALIDATION_INVALIDBARCODE op.
    '''</summary>
    Public Shared ReadOnly Property VALIDATION_INVALIDBARCODE() As String
        Get
            Return ResourceManager.GetString("VALIDATION_INVALIDBARCODE", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die VALIDATION_INVALIDCOUNTRY op.
    '''</summary>
    Public Shared ReadOnly Property VALIDATION_INVALIDCOUNTRY() As String
        Get
            Return ResourceManager.GetString("VALIDATION_INVALIDCOUNTRY", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WARNING_INVALIDDATABASEVERSION op.
    '''</summary>
    Public Shared ReadOnly Property WARNING_INVALIDDATABASEVERSION() As String
        Get
            Return ResourceManager.GetString("WARNING_INVALIDDATABASEVERSION", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WARNING_WEBSERVICE_DEBUGMODEENABLED op.
    '''</summary>
    Public Shared ReadOnly Property WARNING_WEBSERVICE_DEBUGMODEENABLED() As String
        Get
            Return ResourceManager.GetString("WARNING_WEBSERVICE_DEBUGMODEENABLED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WARNING_WEBSITE_DEBUGMODEENABLED op.
    '''</summary>
    Public Shared ReadOnly Property WARNING_WEBSITE_DEBUGMODEENABLED() As String
        Get
            Return ResourceManager.GetString("WARNING_WEBSITE_DEBUGMODEENABLED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WEBSERVICE_NOINFORMATIONFOUND op.
    '''</summary>
    Public Shared ReadOnly Property WEBSERVICE_NOINFORMATIONFOUND() As String
        Get
            Return ResourceManager.GetString("WEBSERVICE_NOINFORMATIONFOUND", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WEBSERVICE_REQUESTFAILED op.
    '''</summary>
    Public Shared ReadOnly Property WEBSERVICE_REQUESTFAILED() As String
        Get
            Return ResourceManager.GetString("WEBSERVICE_REQUESTFAILED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WEBSERVICE_UNAUTHORIZED op.
    '''</summary>
    Public Shared ReadOnly Property WEBSERVICE_UNAUTHORIZED() As String
        Get
            Return ResourceManager.GetString("WEBSERVICE_UNAUTHORIZED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WEEKSHEET_ANIMALBALANCEINCORRECT op.
    '''</summary>
    Public Shared ReadOnly Property WEEKSHEET_ANIMALBALANCEINCORRECT() As String
        Get
            Return ResourceManager.GetString("WEEKSHEET_ANIMALBALANCEINCORRECT", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WEEKSHEET_ANIMALLOSS_ANIMALALREADYREMOVEDAT op.
    '''</summary>
    Public Shared ReadOnly Property WEEKSHEET_ANIMALLOSS_ANIMALALREADYREMOVEDAT() As String
        Get
            Return ResourceManager.GetString("WEEKSHEET_ANIMALLOSS_ANIMALALREADYREMOVEDAT", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WEEKSHEET_ANIMALLOSS_REMOVALREGISTERD op.
    '''</summary>
    Public Shared ReadOnly Property WEEKSHEET_ANIMALLOSS_REMOVALREGISTERD() As String
        Get
            Return ResourceManager.GetString("WEEKSHEET_ANIMALLOSS_REMOVALREGISTERD", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WEEKSHEET_ANIMALWARRANTY_MOVEMENTREGISTERD op.
    '''</summary>
    Public Shared ReadOnly Property WEEKSHEET_ANIMALWARRANTY_MOVEMENTREGISTERD() As String
        Get
            Return ResourceManager.GetString("WEEKSHEET_ANIMALWARRANTY_MOVEMENTREGISTERD", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WEEKSHEET_ANIMALWARRANTY_NOTREPORTED_ANIMALS op.
    '''</summary>
    Public Shared ReadOnly Property WEEKSHEET_ANIMALWARRANTY_NOTREPORTED_ANIMALS() As String
        Get
            Return ResourceManager.GetString("WEEKSHEET_ANIMALWARRANTY_NOTREPORTED_ANIMALS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WEEKSHEET_ANIMALWARRANTY_REPORT op.
    '''</summary>
    Public Shared ReadOnly Property WEEKSHEET_ANIMALWARRANTY_REPORT() As String
        Get
            Return ResourceManager.GetString("WEEKSHEET_ANIMALWARRANTY_REPORT", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WEEKSHEET_ANIMALWARRANTY_SEND_CONFIRM op.
    '''</summary>
    Public Shared ReadOnly Property WEEKSHEET_ANIMALWARRANTY_SEND_CONFIRM() As String
        Get
            Return ResourceManager.GetString("WEEKSHEET_ANIMALWARRANTY_SEND_CONFIRM", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WEEKSHEET_COMPLETE_WEEKSHEETS_WITH_VACANCY op.
    '''</summary>
    Public Shared ReadOnly Property WEEKSHEET_COMPLETE_WEEKSHEETS_WITH_VACANCY() As String
        Get
            Return ResourceManager.GetString("WEEKSHEET_COMPLETE_WEEKSHEETS_WITH_VACANCY", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WEEKSHEET_COMPLETEDWITHOPENPARTS op.
    '''</summary>
    Public Shared ReadOnly Property WEEKSHEET_COMPLETEDWITHOPENPARTS() As String
        Get
            Return ResourceManager.GetString("WEEKSHEET_COMPLETEDWITHOPENPARTS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WEEKSHEET_DELETE_FAILED op.
    '''</summary>
    Public Shared ReadOnly Property WEEKSHEET_DELETE_FAILED() As String
        Get
            Return ResourceManager.GetString("WEEKSHEET_DELETE_FAILED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WEEKSHEET_DELETE_NOTLASTWEEKSHEET op.
    '''</summary>
    Public Shared ReadOnly Property WEEKSHEET_DELETE_NOTLASTWEEKSHEET() As String
        Get
            Return ResourceManager.GetString("WEEKSHEET_DELETE_NOTLASTWEEKSHEET", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WEEKSHEET_DELETE_OK op.
    '''</summary>
    Public Shared ReadOnly Property WEEKSHEET_DELETE_OK() As String
        Get
            Return ResourceManager.GetString("WEEKSHEET_DELETE_OK", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WEEKSHEET_DELETEALL_FAILED op.
    '''</summary>
    Public Shared ReadOnly Property WEEKSHEET_DELETEALL_FAILED() As String
        Get
            Return ResourceManager.GetString("WEEKSHEET_DELETEALL_FAILED", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WEEKSHEET_DELETEALL_OK op.
    '''</summary>
    Public Shared ReadOnly Property WEEKSHEET_DELETEALL_OK() As String
        Get
            Return ResourceManager.GetString("WEEKSHEET_DELETEALL_OK", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WEEKSHEET_FAILED_OPENPARTS op.
    '''</summary>
    Public Shared ReadOnly Property WEEKSHEET_FAILED_OPENPARTS() As String
        Get
            Return ResourceManager.GetString("WEEKSHEET_FAILED_OPENPARTS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WEEKSHEET_FAILED_OPENWEEKSHEETS op.
    '''</summary>
    Public Shared ReadOnly Property WEEKSHEET_FAILED_OPENWEEKSHEETS() As String
        Get
            Return ResourceManager.GetString("WEEKSHEET_FAILED_OPENWEEKSHEETS", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WEEKSHEET_FEEDDELIVERY_NEGATIVE_NOT_AT_STOCK op.
    '''</summary>
    Public Shared ReadOnly Property WEEKSHEET_FEEDDELIVERY_NEGATIVE_NOT_AT_STOCK() As String
        Get
            Return ResourceManager.GetString("WEEKSHEET_FEEDDELIVERY_NEGATIVE_NOT_AT_STOCK", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Zoekt een gelokaliseerde tekenreeks die WEEKSHEET_FEEDSTOCK_ARTICLEALREADYENTERD op.
    '''</summary>
    Public Shared ReadOnly Property WEEKSHEET_FEEDSTOCK_ARTICLEALREADYENTERD() As String
        Get
            Return ResourceManager.GetString("WEEKSHEET_FEEDSTOCK_ARTICLEALREADYENTERD", resourceCulture)
        End Get
    End Property
End Class
