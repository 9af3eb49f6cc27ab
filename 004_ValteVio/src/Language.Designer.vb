Option Strict On
Option Explicit On



'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
Partial Public Class Language
    
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Friend Sub New()
        MyBase.New
    End Sub
    
    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                resourceMan = New Global.System.Resources.ResourceManager(GetType(Language).Namespace & ".Language", GetType(Language).Assembly)
            End If
            Return resourceMan
        End Get
    End Property
    
    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VEESALDO_ADD_REMOVE() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VEESALDO_ADD_REMOVE", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VEESALDO_AFTER_CHANGE() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VEESALDO_AFTER_CHANGE", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VEESALDO_ANIMAL_CATEGORY_DESCRIPTION() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VEESALDO_ANIMAL_CATEGORY_DESCRIPTION", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VEESALDO_ANIMAL_CATEGORY_NUMBER() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VEESALDO_ANIMAL_CATEGORY_NUMBER", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VEESALDO_ANIMAL_DAYS() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VEESALDO_ANIMAL_DAYS", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VEESALDO_ARRIVAL() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VEESALDO_ARRIVAL", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VEESALDO_AVERAGE_NUMBER_OF_ANIMALS() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VEESALDO_AVERAGE_NUMBER_OF_ANIMALS", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VEESALDO_BEFORE_CHANGE() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VEESALDO_BEFORE_CHANGE", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VEESALDO_BEGINYEAR() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VEESALDO_BEGINYEAR", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VEESALDO_CHANGE() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VEESALDO_CHANGE", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VEESALDO_CHANGE_DATE() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VEESALDO_CHANGE_DATE", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VEESALDO_CURRENT_NUMBER_OF_ANIMALS() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VEESALDO_CURRENT_NUMBER_OF_ANIMALS", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VEESALDO_DATE_OF_CHANGE() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VEESALDO_DATE_OF_CHANGE", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VEESALDO_DAYNR() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VEESALDO_DAYNR", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VEESALDO_DEAD() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VEESALDO_DEAD", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VEESALDO_ENDYEAR() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VEESALDO_ENDYEAR", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VEESALDO_NUMBER_OF_DAYS() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VEESALDO_NUMBER_OF_DAYS", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VEESALDO_PREVIOUS_NUMBER_OF_ANIMALS() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VEESALDO_PREVIOUS_NUMBER_OF_ANIMALS", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VEESALDO_REASON() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VEESALDO_REASON", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VEESALDO_REMOVAL() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VEESALDO_REMOVAL", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VEESALDO_START_NUMBER_OF_ANIMALS() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VEESALDO_START_NUMBER_OF_ANIMALS", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VEESALDO_VEESALDOREPORT() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VEESALDO_VEESALDOREPORT", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIFINDINGCHECKEDWITHOUTTREATMENT() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIFINDINGCHECKEDWITHOUTTREATMENT", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIFINDINGREMARK() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIFINDINGREMARK", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIFINDINGREMARKCALF() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIFINDINGREMARKCALF", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIFINDINGREMARKREQUIRED() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIFINDINGREMARKREQUIRED", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIFINDINGREQUIRED() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIFINDINGREQUIRED", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIFINDINGUNCHECKEDWITHTREATMENT() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIFINDINGUNCHECKEDWITHTREATMENT", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIFINDINGVISIONTEST() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIFINDINGVISIONTEST", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIFORMNOTCOMPLETED() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIFORMNOTCOMPLETED", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIREPORT_ANIMALDETAILS() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIREPORT_ANIMALDETAILS", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIREPORT_ASPECTS() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIREPORT_ASPECTS", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIREPORT_CALFHOLDERDETAILS() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIREPORT_CALFHOLDERDETAILS", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIREPORT_CALFREPORT() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIREPORT_CALFREPORT", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIREPORT_DATEBEGINTREATMENT() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIREPORT_DATEBEGINTREATMENT", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIREPORT_DATEENDTREATMENT() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIREPORT_DATEENDTREATMENT", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIREPORT_DEVIATIONS() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIREPORT_DEVIATIONS", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIREPORT_DIAGNOSEREASON() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIREPORT_DIAGNOSEREASON", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIREPORT_DRUGNAME() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIREPORT_DRUGNAME", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIREPORT_DRUGREGNL() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIREPORT_DRUGREGNL", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIREPORT_HERDANIMALS() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIREPORT_HERDANIMALS", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIREPORT_SKVHERDNUMBERS() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIREPORT_SKVHERDNUMBERS", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIREPORT_THUSDECLAREDTO() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIREPORT_THUSDECLAREDTO", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIREPORT_UBN() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIREPORT_UBN", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIREPORT_WAITPERIODDAYS() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIREPORT_WAITPERIODDAYS", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property ANIMAL_VKIREPORT_WAITPERIODEND() As String
        Get
            Return ResourceManager.GetString("ANIMAL_VKIREPORT_WAITPERIODEND", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_CANCELEDBYUSER() As String
        Get
            Return ResourceManager.GetString("BRIGHT_CANCELEDBYUSER", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_CONNECTIONFAILED_INTERNET() As String
        Get
            Return ResourceManager.GetString("BRIGHT_CONNECTIONFAILED_INTERNET", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_CONNECTIONFAILED_NAME() As String
        Get
            Return ResourceManager.GetString("BRIGHT_CONNECTIONFAILED_NAME", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_CONNECTIONFAILED_UNKNOWN() As String
        Get
            Return ResourceManager.GetString("BRIGHT_CONNECTIONFAILED_UNKNOWN", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_DISCLAIMER() As String
        Get
            Return ResourceManager.GetString("BRIGHT_DISCLAIMER", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_EMAIL_CONNECTING() As String
        Get
            Return ResourceManager.GetString("BRIGHT_EMAIL_CONNECTING", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_GUI_CANCEL() As String
        Get
            Return ResourceManager.GetString("BRIGHT_GUI_CANCEL", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_GUI_CLOSE() As String
        Get
            Return ResourceManager.GetString("BRIGHT_GUI_CLOSE", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_GUI_NOADMINISTRATORRGIHTS() As String
        Get
            Return ResourceManager.GetString("BRIGHT_GUI_NOADMINISTRATORRGIHTS", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_GUI_WAITWHILECANCELING() As String
        Get
            Return ResourceManager.GetString("BRIGHT_GUI_WAITWHILECANCELING", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_GUI_WAITWHILECLOSING() As String
        Get
            Return ResourceManager.GetString("BRIGHT_GUI_WAITWHILECLOSING", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_GUI_WAITWHILESTARTINGUP() As String
        Get
            Return ResourceManager.GetString("BRIGHT_GUI_WAITWHILESTARTINGUP", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_LICENCE_GETPHONECODE() As String
        Get
            Return ResourceManager.GetString("BRIGHT_LICENCE_GETPHONECODE", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_LICENCE_PHONECODE_CONTACT() As String
        Get
            Return ResourceManager.GetString("BRIGHT_LICENCE_PHONECODE_CONTACT", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_LICENCE_SETPHONECODE() As String
        Get
            Return ResourceManager.GetString("BRIGHT_LICENCE_SETPHONECODE", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_LICENCE_SETPHONECODE_FAILED() As String
        Get
            Return ResourceManager.GetString("BRIGHT_LICENCE_SETPHONECODE_FAILED", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_LICENCE_SETPHONECODE_OK() As String
        Get
            Return ResourceManager.GetString("BRIGHT_LICENCE_SETPHONECODE_OK", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_MAIL_ERRORBUILDINGCONNECTION() As String
        Get
            Return ResourceManager.GetString("BRIGHT_MAIL_ERRORBUILDINGCONNECTION", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_MAIL_ERRORREADINGATTACHMENT() As String
        Get
            Return ResourceManager.GetString("BRIGHT_MAIL_ERRORREADINGATTACHMENT", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_MAIL_ERRORSENDINGMESSAGE() As String
        Get
            Return ResourceManager.GetString("BRIGHT_MAIL_ERRORSENDINGMESSAGE", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_MAIL_MESSAGESEND() As String
        Get
            Return ResourceManager.GetString("BRIGHT_MAIL_MESSAGESEND", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_MAIL_MESSAGESENDING() As String
        Get
            Return ResourceManager.GetString("BRIGHT_MAIL_MESSAGESENDING", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_MAIL_READINGATTACHMENT() As String
        Get
            Return ResourceManager.GetString("BRIGHT_MAIL_READINGATTACHMENT", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ABOUT() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ABOUT", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ADDRESS() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ADDRESS", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_AGENT() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_AGENT", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_AGENTDESCRIPTION() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_AGENTDESCRIPTION", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_BACKUPFILES() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_BACKUPFILES", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_CANCEL() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_CANCEL", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_CHECKINGHTTPSERVICES() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_CHECKINGHTTPSERVICES", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_CLEAR() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_CLEAR", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_CLOSE() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_CLOSE", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_CONNECT() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_CONNECT", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_CONNECTINGTOCRADLEWIFI() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_CONNECTINGTOCRADLEWIFI", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_CONNECTINGTONETWORK() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_CONNECTINGTONETWORK", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_CONNECTINGTOSERVER() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_CONNECTINGTOSERVER", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_CONNECTINGTOSERVICE() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_CONNECTINGTOSERVICE", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_CONNECTIONLOST() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_CONNECTIONLOST", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_DIRECTORIES() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_DIRECTORIES", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_DOWNLOADDIRECTORY() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_DOWNLOADDIRECTORY", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_DOWNLOADDIRECTORY_DESCRIPTION() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_DOWNLOADDIRECTORY_DESCRIPTION", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_DOWNLOADINGFILES() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_DOWNLOADINGFILES", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_DOWNLOADREQUEST() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_DOWNLOADREQUEST", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ERROR() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ERROR", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ERRORCHANGINGPORTNUMBER() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ERRORCHANGINGPORTNUMBER", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ERRORCONNECTINGTOABOUT() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ERRORCONNECTINGTOABOUT", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ERRORCONNECTINGTOMONITOR() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ERRORCONNECTINGTOMONITOR", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ERRORCONNECTINGTOSERVER() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ERRORCONNECTINGTOSERVER", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ERRORCONNECTINGTOSERVICE() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ERRORCONNECTINGTOSERVICE", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ERRORCONNECTINGTOSETUP() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ERRORCONNECTINGTOSETUP", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ERROREXECUTINGCOMMAND() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ERROREXECUTINGCOMMAND", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ERRORLOADINGSETTINGS() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ERRORLOADINGSETTINGS", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ERRORONNOTIFY() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ERRORONNOTIFY", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ERRORPARAMETERSEXPECTED() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ERRORPARAMETERSEXPECTED", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ERRORPORTALREADYINUSE() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ERRORPORTALREADYINUSE", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ERRORREADINGFILE() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ERRORREADINGFILE", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ERRORRECONNECTINGTOSETUP() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ERRORRECONNECTINGTOSETUP", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ERRORSAVINGSETTINGS() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ERRORSAVINGSETTINGS", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ERRORSETTINGDOWNLOADDIRECTORY() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ERRORSETTINGDOWNLOADDIRECTORY", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ERRORSETTINGUPLOADDIRECTORY() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ERRORSETTINGUPLOADDIRECTORY", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ERRORSTARTING() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ERRORSTARTING", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ERRORSTARTINGSERVICE() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ERRORSTARTINGSERVICE", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ERRORSTOPPING() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ERRORSTOPPING", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ERRORSTOPPINGSERVICE() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ERRORSTOPPINGSERVICE", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_ERRORUNREGESTERINGMONITOR() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_ERRORUNREGESTERINGMONITOR", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_FILECHECKREQUEST() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_FILECHECKREQUEST", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_FILELISTREQUEST() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_FILELISTREQUEST", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_FILES() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_FILES", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_FINALIZING() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_FINALIZING", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_HOST() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_HOST", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_HOSTING() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_HOSTING", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_HTTPSERVICEUNAVAILBLE() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_HTTPSERVICEUNAVAILBLE", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_INITIALIZING() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_INITIALIZING", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_INVALIDPORTNUMBER() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_INVALIDPORTNUMBER", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_LOADINGMENU() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_LOADINGMENU", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_LOGIN() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_LOGIN", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_MENU() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_MENU", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_MONITOR() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_MONITOR", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_MONITORDESCRIPTION() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_MONITORDESCRIPTION", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_MONITORING() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_MONITORING", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_OK() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_OK", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_OPTIONS() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_OPTIONS", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_PORT() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_PORT", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_PORTNUMBER() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_PORTNUMBER", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_PORTNUMBER_DESCRIPTION() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_PORTNUMBER_DESCRIPTION", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_RESULTIS() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_RESULTIS", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_SAVE() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_SAVE", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_SERVICESTARTED() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_SERVICESTARTED", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_SERVICESTOPED() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_SERVICESTOPED", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_SETTINGSSAVED() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_SETTINGSSAVED", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_SSLCOMPATIBILITY() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_SSLCOMPATIBILITY", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_TESTING_ITEM() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_TESTING_ITEM", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_TITLE() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_TITLE", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_UNKNOWN() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_UNKNOWN", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_UPLOADDIRECTORY() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_UPLOADDIRECTORY", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_UPLOADDIRECTORY_DESCRIPTION() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_UPLOADDIRECTORY_DESCRIPTION", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_UPLOADEQUEST() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_UPLOADEQUEST", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_UPLOADINGFILES() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_UPLOADINGFILES", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NET_WAITINGFORFILES() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NET_WAITINGFORFILES", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NUMBEROFANIMALS_BIRTH() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NUMBEROFANIMALS_BIRTH", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NUMBEROFANIMALS_CHECKED() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NUMBEROFANIMALS_CHECKED", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NUMBEROFANIMALS_ENDDATE() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NUMBEROFANIMALS_ENDDATE", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NUMBEROFANIMALS_WITHOUTARRIVAL() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NUMBEROFANIMALS_WITHOUTARRIVAL", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_NUMBEROFANIMALS_WITHOUTBIRTH() As String
        Get
            Return ResourceManager.GetString("BRIGHT_NUMBEROFANIMALS_WITHOUTBIRTH", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_PRINT_ERRORREADINGFILE() As String
        Get
            Return ResourceManager.GetString("BRIGHT_PRINT_ERRORREADINGFILE", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_PRINT_ERRORWHILEPRINTING() As String
        Get
            Return ResourceManager.GetString("BRIGHT_PRINT_ERRORWHILEPRINTING", resourceCulture)
        End Get
    End Property
    
    Public Shared ReadOnly Property BRIGHT_PRINT_ERRORWHILEPRINTING_PAGE() As String
        Get
            Return ResourceManager.GetString("BRIGHT_PRINT_ERRORWHILEPRINTING_PAGE", resourceCulture)
        End Get
    End Property
End Class
