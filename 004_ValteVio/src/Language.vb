Option Strict On
Option Explicit On


Partial Public Class Language

	
	''' <summary>
	''' Each property looks its text up again on every read and caches nothing. A caller that keeps
	''' the returned string stays in the language that was active at that moment. Read the property
	''' again after a culture switch to get the new text.
	''' </summary>
	Public Shared ReadOnly Property BRIGHT_PRINT_FINISHEDPRINTING() As String
		Get
			' If the key is missing for the requested culture, GetString falls back to parent
			' cultures and then to the neutral resources. It returns Nothing only when no resource
			' set has the key, so a display path should tolerate a Nothing result. If the entry
			' exists but is not a string, GetString throws instead of returning Nothing.
			Return ResourceManager.GetString("BRIGHT_PRINT_FINISHEDPRINTING", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property BRIGHT_PRINT_INITIALIZING() As String
		Get
			' resourceCulture is read at the moment of the call, not when the class loads. When it
			' is Nothing, GetString uses the calling thread's current UI culture instead. Two
			' threads with different UI cultures can then get different texts from this same
			' property.
			Return ResourceManager.GetString("BRIGHT_PRINT_INITIALIZING", resourceCulture)
		End Get
	End Property
	
	''' <summary>
	''' GetString matches the whole key, never a prefix. This entry and BRIGHT_PRINT_PRINTINGPAGE
	''' share a stem but are unrelated, and neither ever falls back to the other's text.
	''' </summary>
	Public Shared ReadOnly Property BRIGHT_PRINT_PRINTINGDOCUMENT() As String
		Get
			Return ResourceManager.GetString("BRIGHT_PRINT_PRINTINGDOCUMENT", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property BRIGHT_PRINT_PRINTINGPAGE() As String
		Get
			' A print loop that shows this text for every page does one lookup per read. Reading
			' it once into a local before the loop gives the same text on every page and keeps one
			' language for the whole job. After the first read for a culture, the manager reuses
			' the resource set it already loaded, so later reads do not reload it.
			Return ResourceManager.GetString("BRIGHT_PRINT_PRINTINGPAGE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property BRIGHT_PRINT_TITLE() As String
		Get
			' The stored text is returned exactly as held, with no trimming or formatting applied.
			' A window title built from it shows any leading or trailing spaces the entry
			' contains.
			Return ResourceManager.GetString("BRIGHT_PRINT_TITLE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property BRIGHT_REPORT_BUILDING() As String
		Get
			' Each BRIGHT_REPORT_ property reads only its own key. This class keeps no record of
			' which text was shown last, so the order in which a progress display shows them is
			' set entirely by the caller.
			Return ResourceManager.GetString("BRIGHT_REPORT_BUILDING", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property BRIGHT_REPORT_CREATING() As String
		Get
			Return ResourceManager.GetString("BRIGHT_REPORT_CREATING", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property BRIGHT_REPORT_ERRORBUILDINGREPORT() As String
		Get
			' Worked case for a Nothing result. BRIGHT_REPORT_ERRORBUILDINGREPORT & ex.Message
			' shows only the exception text, because VB's & treats Nothing as an empty string.
			' String.Format(BRIGHT_REPORT_ERRORBUILDINGREPORT, ex.Message) instead throws
			' ArgumentNullException when the format string is Nothing.
			Return ResourceManager.GetString("BRIGHT_REPORT_ERRORBUILDINGREPORT", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property BRIGHT_REPORT_ERRORREADINGINPUTFILES() As String
		Get
			' The three report error texts (building, reading input files, saving) are independent
			' lookups. A caller that reports the failing step has to map that step to the matching
			' property itself, because nothing here chooses between them.
			Return ResourceManager.GetString("BRIGHT_REPORT_ERRORREADINGINPUTFILES", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property BRIGHT_REPORT_ERRORSAVINGREPORT() As String
		Get
			Return ResourceManager.GetString("BRIGHT_REPORT_ERRORSAVINGREPORT", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property BRIGHT_REPORT_FINISHED() As String
		Get
			Return ResourceManager.GetString("BRIGHT_REPORT_FINISHED", resourceCulture)
		End Get
	End Property
	
	''' <summary>
	''' Which entry is read depends only on the literal passed to GetString. Renaming this property
	''' while keeping the literal leaves the displayed text unchanged, because the lookup does not
	''' use the property name.
	''' </summary>
	Public Shared ReadOnly Property BRIGHT_REPORT_READINGCUSTUMORSANDSCANS() As String
		Get
			' This literal must match the stored resource entry character for character. Changing
			' its spelling here without renaming the entry in every culture's resources makes this
			' property return Nothing.
			Return ResourceManager.GetString("BRIGHT_REPORT_READINGCUSTUMORSANDSCANS", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property BRIGHT_REPORT_SAVING() As String
		Get
			Return ResourceManager.GetString("BRIGHT_REPORT_SAVING", resourceCulture)
		End Get
	End Property
	
	''' <summary>
	''' Reading a COMMUNICATION_ACTION_ property returns display text and nothing else. It starts no
	''' action, and this class holds no mapping from an action to its text beyond each getter's own
	''' literal.
	''' </summary>
	Public Shared ReadOnly Property COMMUNICATION_ACTION_AGENTDELETEPRINTDEVICE() As String
		Get
			' The COMMUNICATION_ACTION_ keys differ only in their suffix. When adding one, keep
			' the key literal identical to the new property name so a copied getter does not keep
			' reading its neighbour's text.
			Return ResourceManager.GetString("COMMUNICATION_ACTION_AGENTDELETEPRINTDEVICE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_AGENTDELETEPRINTTEMPLATE() As String
		Get
			' The delete and save texts for the same object are separate keys, for example this
			' one and COMMUNICATION_ACTION_AGENTSAVEPRINTTEMPLATE. A caller picks one by
			' operation, and this class never combines them.
			Return ResourceManager.GetString("COMMUNICATION_ACTION_AGENTDELETEPRINTTEMPLATE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_AGENTDELETEWEIGHDEVICE() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_ACTION_AGENTDELETEWEIGHDEVICE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_AGENTGETABOUT() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_ACTION_AGENTGETABOUT", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_AGENTGETCLIENTS() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_ACTION_AGENTGETCLIENTS", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_AGENTGETDATABASES() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_ACTION_AGENTGETDATABASES", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_AGENTGETPRINTDEVICES() As String
		Get
			' Singular and plural key names here are different entries, such as
			' AGENTGETPRINTDEVICES and AGENTDELETEPRINTDEVICE. No text is derived from another by
			' adding or removing a plural ending.
			Return ResourceManager.GetString("COMMUNICATION_ACTION_AGENTGETPRINTDEVICES", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_AGENTGETPRINTTEMPLATES() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_ACTION_AGENTGETPRINTTEMPLATES", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_AGENTGETREQUESTS() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_ACTION_AGENTGETREQUESTS", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_AGENTGETSETTINGS() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_ACTION_AGENTGETSETTINGS", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_AGENTGETWEIGHDEVICES() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_ACTION_AGENTGETWEIGHDEVICES", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_AGENTSAVEPRINTDEVICE() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_ACTION_AGENTSAVEPRINTDEVICE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_AGENTSAVEPRINTTEMPLATE() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_ACTION_AGENTSAVEPRINTTEMPLATE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_AGENTSAVESETTINGS() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_ACTION_AGENTSAVESETTINGS", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_AGENTSAVEWEIGHDEVICE() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_ACTION_AGENTSAVEWEIGHDEVICE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_DATABASEEXECUTE() As String
		Get
			' The text comes back unchanged. Any database name or statement shown next to it is
			' appended by the caller, since the getter takes no argument.
			Return ResourceManager.GetString("COMMUNICATION_ACTION_DATABASEEXECUTE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_FILEINFO() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_ACTION_FILEINFO", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_FILELIST() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_ACTION_FILELIST", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_FILETOCLIENT() As String
		Get
			' FILETOCLIENT and FILETOSERVER differ only in the key literal. If the two literals
			' were swapped between these getters, the displayed direction would swap with no error
			' at compile time or run time.
			Return ResourceManager.GetString("COMMUNICATION_ACTION_FILETOCLIENT", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_FILETOSERVER() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_ACTION_FILETOSERVER", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_PRINTJOB() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_ACTION_PRINTJOB", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_SESSIONCLOSE() As String
		Get
			' SESSIONOPEN and SESSIONCLOSE are plain text lookups. This class keeps no session
			' state, so reading either property has no effect on any connection.
			Return ResourceManager.GetString("COMMUNICATION_ACTION_SESSIONCLOSE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_SESSIONOPEN() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_ACTION_SESSIONOPEN", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_ACTION_WEIGHMEASUREMENT() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_ACTION_WEIGHMEASUREMENT", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_CHECKING_INTERNET() As String
		Get
			' The CHECKING_, OK_ and FAILED_ keys for one target are three separate lookups.
			' Suppose the active culture's file has COMMUNICATION_CHECKING_WIFI but lacks
			' COMMUNICATION_OK_WIFI: the check line then shows in that culture and the result line
			' comes from the neutral resources.
			Return ResourceManager.GetString("COMMUNICATION_CHECKING_INTERNET", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_CHECKING_NETWORK() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_CHECKING_NETWORK", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_CHECKING_SERVER() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_CHECKING_SERVER", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_CHECKING_SERVICE() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_CHECKING_SERVICE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_CHECKING_WIFI() As String
		Get
			' A status display that shows CHECKING_WIFI and then OK_WIFI or
			' FAILED_NOWIFICONNECTION reads each key when it is displayed. If the culture changes
			' between those two reads, the second line follows the new culture.
			Return ResourceManager.GetString("COMMUNICATION_CHECKING_WIFI", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_COLLECTDATA() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_COLLECTDATA", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_CONNECTTOSERVER() As String
		Get
			' CONNECTTOSERVER and FAILED_CONNECTINGTOSERVER use different stems and are unrelated
			' keys. Renaming one to match the other would point its getter at a different entry.
			Return ResourceManager.GetString("COMMUNICATION_CONNECTTOSERVER", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_FAILED_CLEANINGUP() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_FAILED_CLEANINGUP", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_FAILED_CONNECTINGTOSERVER() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_FAILED_CONNECTINGTOSERVER", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_FAILED_DISCONNECTING() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_FAILED_DISCONNECTING", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_FAILED_FIREWALLNOTFOUND() As String
		Get
			' The firewall has two failure keys, FIREWALLNOTFOUND and FIREWALLPORTBLOCKED, against
			' one OK_FIREWALL key. The caller decides which failure text applies, since no
			' condition is checked here.
			Return ResourceManager.GetString("COMMUNICATION_FAILED_FIREWALLNOTFOUND", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_FAILED_FIREWALLPORTBLOCKED() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_FAILED_FIREWALLPORTBLOCKED", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_FAILED_NODATAAVAILABLE() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_FAILED_NODATAAVAILABLE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_FAILED_NOINTERNETAVAILABLE() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_FAILED_NOINTERNETAVAILABLE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_FAILED_NONETWORKCONNECTION() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_FAILED_NONETWORKCONNECTION", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_FAILED_NOWIFICONNECTION() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_FAILED_NOWIFICONNECTION", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_FAILED_SENDING() As String
		Get
			' The getter takes no argument. Any detail about what failed to send has to be
			' appended or formatted in by the caller.
			Return ResourceManager.GetString("COMMUNICATION_FAILED_SENDING", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_FAILED_SERVERNOTAVAILABLE() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_FAILED_SERVERNOTAVAILABLE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_FAILED_SERVICENOTAVAILABLE() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_FAILED_SERVICENOTAVAILABLE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_FAILED_SERVICENOTFOUND() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_FAILED_SERVICENOTFOUND", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_FAILED_SERVICENOTRUNNING() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_FAILED_SERVICENOTRUNNING", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_HOSTING() As String
		Get
			' Like its neighbours, this getter returns whatever the entry holds for the active
			' culture, or the fallback text. It has no side effect on hosting or on any
			' connection.
			Return ResourceManager.GetString("COMMUNICATION_HOSTING", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_INVALID_SERVERADDRESS() As String
		Get
			' The address is never seen by this getter. The validity check that leads to this
			' message happens in the caller, which then reads the text.
			Return ResourceManager.GetString("COMMUNICATION_INVALID_SERVERADDRESS", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_OK_FIREWALL() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_OK_FIREWALL", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_OK_INTERNET() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_OK_INTERNET", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_OK_NETWORK() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_OK_NETWORK", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_OK_SERVER() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_OK_SERVER", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_OK_SERVICE() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_OK_SERVICE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_OK_WIFI() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_OK_WIFI", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_PRESSSTART() As String
		Get
			' Reading this text does not start anything. Showing it and reacting to a start action
			' are both handled by the caller.
			Return ResourceManager.GetString("COMMUNICATION_PRESSSTART", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_PROCESSDATA() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_PROCESSDATA", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_RECEIVEDATA() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_RECEIVEDATA", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_SENDDATA() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_SENDDATA", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_SERVERPORT() As String
		Get
			' Only a label string is returned. No port number is read, stored or formatted here,
			' so a caller showing the port appends the value itself.
			Return ResourceManager.GetString("COMMUNICATION_SERVERPORT", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_TOCLIENT() As String
		Get
			' COMMUNICATION_TOCLIENT and COMMUNICATION_ACTION_FILETOCLIENT share an ending but are
			' different keys. Because matching is on the whole key, neither one can stand in for
			' the other.
			Return ResourceManager.GetString("COMMUNICATION_TOCLIENT", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_TOSERVER() As String
		Get
			Return ResourceManager.GetString("COMMUNICATION_TOSERVER", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property COMMUNICATION_WAITFORSERVER() As String
		Get
			' Like every getter here, this one blocks only for the resource lookup itself. It does
			' no waiting on a server, whatever its key says.
			Return ResourceManager.GetString("COMMUNICATION_WAITFORSERVER", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property CONFIRM_ARE_YOU_SURE() As String
		Get
			' CONFIRM_ARE_YOU_SURE and CONFIRM_CURRENTDATAWILLBELOST are distinct entries. A
			' caller that combines them into one prompt does so itself, and the order of the two
			' texts is not fixed here.
			Return ResourceManager.GetString("CONFIRM_ARE_YOU_SURE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property CONFIRM_CURRENTDATAWILLBELOST() As String
		Get
			' Worked example of combining two prompts. CONFIRM_CURRENTDATAWILLBELOST & " " &
			' CONFIRM_ARE_YOU_SURE becomes just a space plus the other text when one lookup yields
			' Nothing, because & treats Nothing as an empty string.
			Return ResourceManager.GetString("CONFIRM_CURRENTDATAWILLBELOST", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property CONTROL_CHOICELIST_ENTERACODE() As String
		Get
			' ENTERACODE and INVALIDCODE are two independent texts. Whether a code is valid is
			' decided by the caller, which then reads the matching property.
			Return ResourceManager.GetString("CONTROL_CHOICELIST_ENTERACODE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property CONTROL_CHOICELIST_INVALIDCODE() As String
		Get
			Return ResourceManager.GetString("CONTROL_CHOICELIST_INVALIDCODE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property CONTROL_MULTIPLESELECT_CHOICES() As String
		Get
			' CHOICES and SELECTED are read separately. A control that reads one, then has the
			' culture switched, then reads the other shows the two captions in different languages
			' until it reads both again.
			Return ResourceManager.GetString("CONTROL_MULTIPLESELECT_CHOICES", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property CONTROL_MULTIPLESELECT_SELECTED() As String
		Get
			Return ResourceManager.GetString("CONTROL_MULTIPLESELECT_SELECTED", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property ERROR_MESSAGE() As String
		Get
			' ERROR_MESSAGE and ERROR_TITLE are looked up independently. Each can fall back to a
			' different culture level when only one of them is translated for the current culture.
			Return ResourceManager.GetString("ERROR_MESSAGE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property ERROR_TITLE() As String
		Get
			' A dialog built from ERROR_TITLE and ERROR_MESSAGE makes two lookups. Each returns
			' Nothing on its own when its key exists in no resource set, so the caller needs a
			' Nothing check for each one.
			Return ResourceManager.GetString("ERROR_TITLE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property EXCH_AUTODELETERECEIVERMESSAGE() As String
		Get
			' The EXCH_ and EXCHANGE_ prefixes name different keys. A property moved between the
			' two groups must keep its own literal, or the lookup targets another entry.
			Return ResourceManager.GetString("EXCH_AUTODELETERECEIVERMESSAGE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property EXCH_DONTSAVERECEIVERMESSAGE() As String
		Get
			' The EXCH_ properties only return message text. No mail is saved, deleted or sent by
			' reading them.
			Return ResourceManager.GetString("EXCH_DONTSAVERECEIVERMESSAGE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property EXCH_NODEFAULTMAILADDRESSSET() As String
		Get
			Return ResourceManager.GetString("EXCH_NODEFAULTMAILADDRESSSET", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property EXCH_UNKNOWNRECEIVERS_MESSAGE() As String
		Get
			' The subject and body for unknown receivers are separate entries. When only the
			' subject is translated for the active culture, a translated subject can sit above a
			' body that falls back to the neutral resources.
			Return ResourceManager.GetString("EXCH_UNKNOWNRECEIVERS_MESSAGE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property EXCH_UNKNOWNRECEIVERS_SUBJECT() As String
		Get
			Return ResourceManager.GetString("EXCH_UNKNOWNRECEIVERS_SUBJECT", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property EXCHANGE_EXPORTBEGINCELL() As String
		Get
			' The getters are ordered by key, with the underscore sorting before letters, so the
			' EXCH_ entries come ahead of EXCHANGE_. The order has no effect at run time; it only
			' decides where a new getter is expected.
			Return ResourceManager.GetString("EXCHANGE_EXPORTBEGINCELL", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FAILED_CODEALREADYINUSE() As String
		Get
			' Reading these FAILED_ texts performs no uniqueness check. The duplicate detection
			' that leads a caller to show CODEALREADYINUSE, COMBINATIONALREADYEXISTS or
			' FAILED_UNIQUE_CODE is done outside this class.
			Return ResourceManager.GetString("FAILED_CODEALREADYINUSE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FAILED_COMBINATIONALREADYEXISTS() As String
		Get
			Return ResourceManager.GetString("FAILED_COMBINATIONALREADYEXISTS", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FAILED_COMBINATIONNOTSUPPORTED() As String
		Get
			Return ResourceManager.GetString("FAILED_COMBINATIONNOTSUPPORTED", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FAILED_CONVERTIMPORT() As String
		Get
			Return ResourceManager.GetString("FAILED_CONVERTIMPORT", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FAILED_DATEFROM_BEFORE_DATEUNTIL() As String
		Get
			' No dates are compared here. The caller decides which ordering of the from and until
			' values is invalid, and then reads this text.
			Return ResourceManager.GetString("FAILED_DATEFROM_BEFORE_DATEUNTIL", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FAILED_DETIRMINE_DRYMATTER_BY_ARTICLE() As String
		Get
			' This literal must match the stored resource entry exactly. Correcting its spelling
			' in one place only breaks the lookup for every culture.
			Return ResourceManager.GetString("FAILED_DETIRMINE_DRYMATTER_BY_ARTICLE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FAILED_FIELDEXCEEDSMAXIMUMLENGTH() As String
		Get
			' Whether this text carries format placeholders is decided by the resource entry, not
			' by this getter. Callers formatting it must supply as many arguments as the entry in
			' the active culture expects.
			Return ResourceManager.GetString("FAILED_FIELDEXCEEDSMAXIMUMLENGTH", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FAILED_INVALIDSUMFOR() As String
		Get
			' The key ends in FOR, but the getter takes no argument. Whatever the text refers to
			' is added by the caller through concatenation or formatting.
			Return ResourceManager.GetString("FAILED_INVALIDSUMFOR", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FAILED_PRINT_FAILEDSENDING() As String
		Get
			' The FAILED_PRINT_ keys use a different prefix from the BRIGHT_PRINT_ progress texts.
			' Both sets are looked up the same way, and neither refers to the other.
			Return ResourceManager.GetString("FAILED_PRINT_FAILEDSENDING", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FAILED_PRINT_INVALIDCONFIGURATION() As String
		Get
			Return ResourceManager.GetString("FAILED_PRINT_INVALIDCONFIGURATION", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FAILED_PRINT_INVALIDDATA() As String
		Get
			Return ResourceManager.GetString("FAILED_PRINT_INVALIDDATA", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FAILED_PRINT_TEMPLATENOTFOUND() As String
		Get
			' The template name is not part of the lookup. A message that should name the missing
			' template needs the caller to append or format that name in.
			Return ResourceManager.GetString("FAILED_PRINT_TEMPLATENOTFOUND", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FAILED_RECORDALREADYINUSE() As String
		Get
			Return ResourceManager.GetString("FAILED_RECORDALREADYINUSE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FAILED_SAVINGFILE() As String
		Get
			' FAILED_SAVINGFILE and FILESYSTEM_FAILED_CREATING are separate keys. Choosing between
			' them depends on which operation failed in the caller.
			Return ResourceManager.GetString("FAILED_SAVINGFILE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FAILED_UNIQUE_CODE() As String
		Get
			Return ResourceManager.GetString("FAILED_UNIQUE_CODE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FAILED_UNIQUE_PACKAGINGGROUP_OTHER() As String
		Get
			' The _OTHER suffix makes this a different key from FAILED_UNIQUE_CODE. Each needs its
			' own entry to be translated.
			Return ResourceManager.GetString("FAILED_UNIQUE_PACKAGINGGROUP_OTHER", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FAILED_UNIQUE_TEMPLATE_ON_MESSAGETYPE() As String
		Get
			Return ResourceManager.GetString("FAILED_UNIQUE_TEMPLATE_ON_MESSAGETYPE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FAILED_UNKOWNEXCEPTION() As String
		Get
			' This literal must match the stored resource entry exactly. Changing it here alone
			' turns the result into Nothing.
			Return ResourceManager.GetString("FAILED_UNKOWNEXCEPTION", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FARMLIST_AGEINDAYS_INVALID() As String
		Get
			' FARMLIST_AGEINDAYS_INVALID and GENERAL_AGE_IN_DAYS are unrelated keys. Translating
			' the label does not translate this message.
			Return ResourceManager.GetString("FARMLIST_AGEINDAYS_INVALID", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FDOR_ORDER_CONFIRMATION() As String
		Get
			Return ResourceManager.GetString("FDOR_ORDER_CONFIRMATION", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FDOR_ORDER_CONFIRMATION_WITH_MAIL() As String
		Get
			' There are three confirmation variants: plain, WITH_MAIL and WITHOUT_MAIL. The caller
			' decides which one applies, and this class never chooses between them.
			Return ResourceManager.GetString("FDOR_ORDER_CONFIRMATION_WITH_MAIL", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FDOR_ORDER_CONFIRMATION_WITHOUT_MAIL() As String
		Get
			Return ResourceManager.GetString("FDOR_ORDER_CONFIRMATION_WITHOUT_MAIL", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FDOR_ORDER_FAILED_DELIVERYDATE2_MUSTBEAFTER_DELIVERYDATE1() As String
		Get
			' The getter only supplies the message. The rule that the second delivery date must
			' come after the first is not enforced in this class.
			Return ResourceManager.GetString("FDOR_ORDER_FAILED_DELIVERYDATE2_MUSTBEAFTER_DELIVERYDATE1", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FEEDORDER_FAILED_REMARKORAMOUNTREQUIRED() As String
		Get
			' The remark-or-amount rule is not checked here. The getter returns only the message
			' the caller shows after its own check fails.
			Return ResourceManager.GetString("FEEDORDER_FAILED_REMARKORAMOUNTREQUIRED", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FILESYSTEM_FAILED_CREATING() As String
		Get
			Return ResourceManager.GetString("FILESYSTEM_FAILED_CREATING", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FORM_INVALID_COLOR_VALUE() As String
		Get
			' The value that failed is never passed in. A message meant to quote the rejected
			' color has to be completed by the caller.
			Return ResourceManager.GetString("FORM_INVALID_COLOR_VALUE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FORM_INVALID_DATE_AFTERMAXIMUM() As String
		Get
			' The date bounds are not known to this class. If the stored text expects the minimum
			' or maximum, the caller formats it in.
			Return ResourceManager.GetString("FORM_INVALID_DATE_AFTERMAXIMUM", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FORM_INVALID_DATE_BEFOREMINIMUM() As String
		Get
			Return ResourceManager.GetString("FORM_INVALID_DATE_BEFOREMINIMUM", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FORM_INVALID_DATE_VALUE() As String
		Get
			Return ResourceManager.GetString("FORM_INVALID_DATE_VALUE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FORM_INVALID_FILE_EMPTY() As String
		Get
			Return ResourceManager.GetString("FORM_INVALID_FILE_EMPTY", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FORM_INVALID_FILE_EXTENSIONNOTPERMITTED() As String
		Get
			' EXTENSIONNOTPERMITTED and EXTENSIONUNKNOWN are separate keys. The caller's own
			' extension check decides which of the two is shown.
			Return ResourceManager.GetString("FORM_INVALID_FILE_EXTENSIONNOTPERMITTED", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FORM_INVALID_FILE_EXTENSIONUNKNOWN() As String
		Get
			Return ResourceManager.GetString("FORM_INVALID_FILE_EXTENSIONUNKNOWN", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FORM_INVALID_FILE_SIZEABOVEMAXIMUM() As String
		Get
			' No size or unit is part of the lookup. If the entry's text expects a size value, the
			' caller supplies it, for example through String.Format.
			Return ResourceManager.GetString("FORM_INVALID_FILE_SIZEABOVEMAXIMUM", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FORM_INVALID_FILE_SIZEBELOWMINIMUM() As String
		Get
			Return ResourceManager.GetString("FORM_INVALID_FILE_SIZEBELOWMINIMUM", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FORM_INVALID_NUMBER_ABOVEMAXIMUM() As String
		Get
			' ABOVEMAXIMUM and BELOWMINIMUM are independent lookups. The comparison against each
			' limit is made by the caller.
			Return ResourceManager.GetString("FORM_INVALID_NUMBER_ABOVEMAXIMUM", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FORM_INVALID_NUMBER_BELOWMINIMUM() As String
		Get
			Return ResourceManager.GetString("FORM_INVALID_NUMBER_BELOWMINIMUM", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FORM_INVALID_NUMBER_FAILEDCONVERTING() As String
		Get
			Return ResourceManager.GetString("FORM_INVALID_NUMBER_FAILEDCONVERTING", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FORM_INVALID_NUMBER_NEGATIVEVALUEPERMITTED() As String
		Get
			' Which numeric condition leads to this text is decided by the caller. The getter only
			' returns the stored text for the active culture.
			Return ResourceManager.GetString("FORM_INVALID_NUMBER_NEGATIVEVALUEPERMITTED", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property FORM_INVALID_NUMBER_VALUENOTNUMERIC() As String
		Get
			' VALUENOTNUMERIC and FAILEDCONVERTING are separate entries. A caller that tells a
			' non-numeric value apart from a failed conversion reads the one that matches its own
			' check.
			Return ResourceManager.GetString("FORM_INVALID_NUMBER_VALUENOTNUMERIC", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ABBREVIATION_NA() As String
		Get
			' Short forms such as this abbreviation are separate entries from their long forms. A
			' culture without its own short entry falls back independently of the long one.
			Return ResourceManager.GetString("GENERAL_ABBREVIATION_NA", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ABOUT() As String
		Get
			Return ResourceManager.GetString("GENERAL_ABOUT", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ACCEPT() As String
		Get
			' Verb and participle forms, such as ACCEPT and ACCEPTED or ACTIVATE and ACTIVATED,
			' are separate keys. No form is derived from another at run time.
			Return ResourceManager.GetString("GENERAL_ACCEPT", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ACCEPTED() As String
		Get
			Return ResourceManager.GetString("GENERAL_ACCEPTED", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ACCORD() As String
		Get
			Return ResourceManager.GetString("GENERAL_ACCORD", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ACCOUNT() As String
		Get
			Return ResourceManager.GetString("GENERAL_ACCOUNT", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ACCOUNTCREATEDSUCCESSFULLY() As String
		Get
			Return ResourceManager.GetString("GENERAL_ACCOUNTCREATEDSUCCESSFULLY", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ACTION() As String
		Get
			Return ResourceManager.GetString("GENERAL_ACTION", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ACTIONS() As String
		Get
			' Singular and plural forms, such as ACTION and ACTIONS, are both stored. A caller
			' choosing by a count picks the property itself, for example the singular for a count
			' of 1 and the plural otherwise.
			Return ResourceManager.GetString("GENERAL_ACTIONS", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ACTIVATE() As String
		Get
			Return ResourceManager.GetString("GENERAL_ACTIVATE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ACTIVATED() As String
		Get
			Return ResourceManager.GetString("GENERAL_ACTIVATED", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ACTIVATION() As String
		Get
			Return ResourceManager.GetString("GENERAL_ACTIVATION", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ACTIVE() As String
		Get
			Return ResourceManager.GetString("GENERAL_ACTIVE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ACTIVE_FROM() As String
		Get
			' ACTIVE_FROM and ACTIVE_UNTIL are separate from GENERAL_ACTIVE. A whole-key match
			' never returns the shorter key's text for the longer one.
			Return ResourceManager.GetString("GENERAL_ACTIVE_FROM", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ACTIVE_UNTIL() As String
		Get
			Return ResourceManager.GetString("GENERAL_ACTIVE_UNTIL", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ACTIVITY() As String
		Get
			Return ResourceManager.GetString("GENERAL_ACTIVITY", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ADD() As String
		Get
			Return ResourceManager.GetString("GENERAL_ADD", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ADDITION() As String
		Get
			Return ResourceManager.GetString("GENERAL_ADDITION", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ADDITIONTO() As String
		Get
			' ADDITION and ADDITIONTO differ only by suffix but are separate entries. Each needs
			' its own translation.
			Return ResourceManager.GetString("GENERAL_ADDITIONTO", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ADDRESS() As String
		Get
			Return ResourceManager.GetString("GENERAL_ADDRESS", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ADDRESSES() As String
		Get
			Return ResourceManager.GetString("GENERAL_ADDRESSES", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ADDRESSTYPE() As String
		Get
			Return ResourceManager.GetString("GENERAL_ADDRESSTYPE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ADDTOGROUP() As String
		Get
			Return ResourceManager.GetString("GENERAL_ADDTOGROUP", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ADDTOGROUP_OK() As String
		Get
			' The _OK key is a separate entry from GENERAL_ADDTOGROUP. Reading it adds nothing to
			' any group.
			Return ResourceManager.GetString("GENERAL_ADDTOGROUP_OK", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ADJUSTMENT() As String
		Get
			Return ResourceManager.GetString("GENERAL_ADJUSTMENT", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ADMINISTRATION() As String
		Get
			Return ResourceManager.GetString("GENERAL_ADMINISTRATION", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ADMINISTRATIVE_COMPANIES() As String
		Get
			' The plural company label and its _SHORT form fall back independently. A culture that
			' lacks only the short entry shows the neutral short text next to a translated long
			' one.
			Return ResourceManager.GetString("GENERAL_ADMINISTRATIVE_COMPANIES", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ADMINISTRATIVE_COMPANIES_SHORT() As String
		Get
			' The _SHORT variants are separate keys. They are not derived from the long text, so
			' each needs its own entry in each culture's resources.
			Return ResourceManager.GetString("GENERAL_ADMINISTRATIVE_COMPANIES_SHORT", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ADMINISTRATIVE_COMPANY() As String
		Get
			Return ResourceManager.GetString("GENERAL_ADMINISTRATIVE_COMPANY", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ADMINISTRATIVE_COMPANY_CONFIRM_CHANGE() As String
		Get
			' This confirmation text and the plain company label are looked up separately.
			' Translating one does not translate the other.
			Return ResourceManager.GetString("GENERAL_ADMINISTRATIVE_COMPANY_CONFIRM_CHANGE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ADMINISTRATIVE_COMPANY_SHORT() As String
		Get
			Return ResourceManager.GetString("GENERAL_ADMINISTRATIVE_COMPANY_SHORT", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ADMINISTRATOR() As String
		Get
			Return ResourceManager.GetString("GENERAL_ADMINISTRATOR", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ADMINISTRATORS() As String
		Get
			' Like every getter here, this one is Shared and takes no state from an instance. Its
			' result depends only on the key and on resourceCulture at the time of the read.
			Return ResourceManager.GetString("GENERAL_ADMINISTRATORS", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_ADVANCED() As String
		Get
			Return ResourceManager.GetString("GENERAL_ADVANCED", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_AGE() As String
		Get
			Return ResourceManager.GetString("GENERAL_AGE", resourceCulture)
		End Get
	End Property
	
	Public Shared ReadOnly Property GENERAL_AGE_IN_DAYS() As String
		Get
			' AGE, AGE_IN_DAYS and AGE_IN_DAYS_SHORT are three lookups. Nothing here converts ages
			' or computes days; only labels are returned.
			Return ResourceManager.GetString("GENERAL_AGE_IN_DAYS", resourceCulture)
		End Get
	End Property
	
	''' <summary>
	''' A label built once from this short key keeps the culture that was active when it was built.
	''' It changes language only when the property is read again after a switch.
	''' </summary>
	Public Shared ReadOnly Property GENERAL_AGE_IN_DAYS_SHORT() As String
		Get
			' The last entry in the list. Keep a new property's key literal equal to the property
			' name, as every getter above does, so the name-to-key correspondence holds for the
			' whole class.
			Return ResourceManager.GetString("GENERAL_AGE_IN_DAYS_SHORT", resourceCulture)
		End Get
	End Property
	
End Class
