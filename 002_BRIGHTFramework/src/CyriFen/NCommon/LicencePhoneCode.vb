Imports System.IO
Imports BRIGHT_Framework_Lib_Ini
Imports BRIGHT_Framework_Lib_Log

Namespace BRIGHT_Framework.NCommon

''' <summary>
''' Produces and checks a two-part licence for the application folder: a 36-character LicCode
''' carrying module flags, numbers, a program id and a request second, and a LicLock that ties it to
''' the disk serial or the folder creation date, both kept in BRIGHT.LIC as INI keys. The shared
''' methods work on one lazily created instance, so fields filled by one call are read by the next.
''' The call order is mSetApplicationId, then mGetInitialPhoneCode to make a request code, then
''' mSetNewCode with the reply. Each mGet getter rereads and revalidates the file. Every part is
''' encoded by the same steps: two-digit fields, a weighted check sum modulo 1000, and a scramble
''' through one of ten position tables chosen by a digit kept at position 36.
''' </summary>
Public Class LicencePhoneCode

    '= code ============================================================================================================================================
#Region "code"

#Region "initialization"

    ''' <summary>
    ''' Private so that only mGetInstance creates the object. Both the name and the folder come from
    ''' the location of the running assembly. For example, an assembly at C:\App\x.dll gives the
    ''' folder C:\App, where BRIGHT.LIC is looked for and whose disk and creation date lock the
    ''' licence.
    ''' </summary>
    Private Sub New()
        Dim executingAssemblyLocation As String = System.Reflection.Assembly.GetExecutingAssembly().Location
        _applicationName = Path.GetFileName(executingAssemblyLocation)
        _applicationPath = Path.GetDirectoryName(executingAssemblyLocation)
    End Sub

    ''' <summary>
    ''' Stored in Bs_LicentieCodePrgRel and copied into Bs_LicentieCodePrg when a code is generated
    ''' or accepted. Call it before mGetInitialPhoneCode and mSetNewCode; otherwise the program id
    ''' stays 0.
    ''' </summary>
    Public Shared Sub mSetApplicationId(ByVal iApplicationId As Integer)
        LicencePhoneCode.mGetInstance().Bs_LicentieCodePrgRel = iApplicationId
    End Sub
    ''' <summary>
    ''' Replaces the assembly folder for everything that follows: reading and writing BRIGHT.LIC,
    ''' the disk serial lookup and the creation date lookup.
    ''' </summary>
    Public Shared Sub mSetApplicationPath(ByVal iApplicationPath As String)
        LicencePhoneCode.mGetInstance()._applicationPath = iApplicationPath
    End Sub

    ''' <summary>
    ''' BS_CmdCheckTlf fills the items, from the current licence when it reads correctly and from
    ''' zeros when nothing decodes, and stamps the current second into them. It then encodes the
    ''' items into Bs_TlfLicCodeTot, and this request code is returned as a String.
    ''' </summary>
    Public Shared Function mGetInitialPhoneCode() As String
        Dim _inst As LicencePhoneCode = LicencePhoneCode.mGetInstance()
        _inst.BS_CmdCheckTlf()

        Return New String(_inst.Bs_TlfLicCodeTot)
    End Function

    '<summary> Try to install a new code. Depending on the result, true (OK) s, or false (invalid s) is returned.</summary>
    Public Shared Function mSetNewCode(ByVal iNewCode As String) As Boolean
        Dim _inst As LicencePhoneCode = LicencePhoneCode.mGetInstance()
        _inst.Bs_TlfLicCodeTot = iNewCode

        Return _inst.CmdUpdateTlf_Click()
    End Function

    ''' <summary>
    ''' The instance is created on the first call and kept in the shared field, so every shared
    ''' method works on the same fields. This includes the request second and the generated code
    ''' that mSetNewCode checks against.
    ''' </summary>
    Private Shared Function mGetInstance() As LicencePhoneCode
        If (_instance Is Nothing) Then
            _instance = New LicencePhoneCode()
        End If
        Return _instance
    End Function


    ''' <summary>
    ''' Each call rereads BRIGHT.LIC through the quick check, which also refreshes the decoded item
    ''' fields. Any result other than -1 gives 0, so 0 cannot be told apart from a missing or
    ''' rejected licence.
    ''' </summary>
    Public Shared Function mGetLicenceNo() As Integer
        Dim _inst As LicencePhoneCode = LicencePhoneCode.mGetInstance()
        If (_inst.BS_Lezen_TlfCodeLicentie_Quick() <> -1) Then

            Return 0
        End If

        Return _inst.Bs_LicentieCodeLic
    End Function

    ''' <summary>
    ''' Same pattern as mGetLicenceNo: it revalidates the file and returns the dealer field decoded
    ''' from positions 23-24 of LicCode, or 0 on any failure.
    ''' </summary>
    Public Shared Function mGetDealerNo() As Integer
        Dim _inst As LicencePhoneCode = LicencePhoneCode.mGetInstance()
        If (_inst.BS_Lezen_TlfCodeLicentie_Quick() <> -1) Then

            Return 0
        End If

        Return _inst.Bs_LicentieCodeDlr
    End Function

    ''' <summary>
    ''' Revalidates the file and returns the field at LicCode positions 19-20, or 0 on failure.
    ''' </summary>
    Public Shared Function mGetAdm() As Integer
        Dim _inst As LicencePhoneCode = LicencePhoneCode.mGetInstance()
        If (_inst.BS_Lezen_TlfCodeLicentie_Quick() <> -1) Then

            Return 0
        End If

        Return _inst.Bs_LicentieCodeAdm
    End Function

    ''' <summary>
    ''' Revalidates the file and returns the field at LicCode positions 17-18, or 0 on failure.
    ''' </summary>
    Public Shared Function mGetClientNo() As Integer
        Dim _inst As LicencePhoneCode = LicencePhoneCode.mGetInstance()
        If (_inst.BS_Lezen_TlfCodeLicentie_Quick() <> -1) Then

            Return 0
        End If

        Return _inst.Bs_LicentieCodeGbr
    End Function

    ''' <summary>
    ''' Revalidates the file and returns the two-digit year field at positions 25-26. For example,
    ''' an encoded "07" gives 7, not a four-digit year. Returns 0 on failure.
    ''' </summary>
    Public Shared Function mGetYear() As Integer
        Dim _inst As LicencePhoneCode = LicencePhoneCode.mGetInstance()
        If (_inst.BS_Lezen_TlfCodeLicentie_Quick() <> -1) Then

            Return 0
        End If

        Return _inst.Bs_LicentieCodeLJr
    End Function

    ''' <summary>
    ''' Revalidates the file and returns the month field at positions 27-28, or 0 on failure.
    ''' </summary>
    Public Shared Function mGetMonth() As Integer
        Dim _inst As LicencePhoneCode = LicencePhoneCode.mGetInstance()
        If (_inst.BS_Lezen_TlfCodeLicentie_Quick() <> -1) Then

            Return 0
        End If

        Return _inst.Bs_LicentieCodeLMn
    End Function

    ''' <summary>
    ''' Module numbers map to flags 1..48. A number outside that range reaches the end of the
    ''' function without a Return, which gives the Boolean default False. A failed file check also
    ''' gives False.
    ''' </summary>
    Public Shared Function mGetModule(ByVal iModule As Integer) As Boolean
        Dim _inst As LicencePhoneCode = LicencePhoneCode.mGetInstance()
        If (iModule >= 1) AndAlso (iModule <= 48) Then
            If (_inst.BS_Lezen_TlfCodeLicentie_Quick() <> -1) Then

                Return False
            End If

            Return _inst.Bs_LicentieCodeMod(iModule)
        End If
    End Function


    ''' <summary>
    ''' The serial comes from BS_Tools for the disk that holds _applicationPath. It is compared with
    ''' Val on both sides, so only its numeric value counts.
    ''' </summary>
    Private Function mGetDeviceSerial() As String
        Dim rDeviceSerial As String = Nothing

        If (rDeviceSerial = Nothing) Then
            rDeviceSerial = BS_Tools.BS_System.FileSystem.mGetDiskSerial(_applicationPath)
        End If

        Return rDeviceSerial
    End Function

    ''' <summary>
    ''' The creation date of _applicationPath is wrapped in a nullable Date. The callers split it
    ''' into year, month, day, hour, minute and second fields.
    ''' </summary>
    Private Function mGetApplicationPathCreateDate() As Date?
        Dim rCreateDate As Date = BS_Tools.BS_System.FileSystem.mDirectoryCreatDate(_applicationPath)
        Return rCreateDate
    End Function

    ''' <summary>
    ''' All items are cleared first, so a failed read leaves zeros to encode. A full read that
    ''' decodes LicCode before failing at a later check still leaves those decoded values in place.
    ''' </summary>
    Private Sub BS_CmdCheckTlf()
        Bs_LicentieCodePrg = Bs_LicentieCodePrgRel

        'LicCode-items leegmaken
        For i As Integer = 1 To 48
            Me.Bs_LicentieCodeMod(i) = False
        Next
        Bs_LicentieCodeGbr = 0
        Bs_LicentieCodeAdm = 0
        Bs_LicentieCodeLic = 0
        Bs_LicentieCodeDlr = 0
        Bs_LicentieCodeLJr = 0
        Bs_LicentieCodeLMn = 0
        Bs_LicentieCodeSec = 0

        ' When no valid licence is read, an info entry is logged and a code is still generated,
        ' from zeroed items apart from the program id and the second.
        If (BS_Lezen_TlfCodeLicentie() <> -1) Then
            MsgBox(BS_TaalInVba(161, "$Er wordt een nieuwe licentie-code aangemaakt"), MsgBoxStyle.Information, BS_TaalInVba(71, "$Controle"))
        End If

        ' The second (0..59) is kept twice. Bs_LicCodeSec stays in memory for comparison, and
        ' Bs_LicentieCodeSec is encoded at positions 29-30. A reply is accepted only if it carries
        ' the same second.
        Bs_LicCodeSec = Second(Now)
        Bs_LicentieCodeSec = Bs_LicCodeSec   'Seconds (na)

        ' If encoding fails, BS_LicCodeNew is not updated. mGetInitialPhoneCode then returns
        ' whatever Bs_TlfLicCodeTot already held.
        If (Not BS_TlfLicCode_ItemsNaarCode()) Then
            MsgBox(BS_TaalInVba(132, "$Item 'LicCode' niet juist"), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))
            Exit Sub
        End If

        '=== Algemeen =======================================================================================================================

        BS_LicCodeNew = New String(Bs_TlfLicCodeTot)        'Nieuwe licentie-code bewaren

    End Sub

    ''' <summary>
    ''' CmdUpdateTlf_Click checks the entered code in this order: not the request itself, valid
    ''' check sum, matching program id, matching request second. Only then does it write the file.
    ''' The items are cleared first so that decoding fills them from the entered code alone.
    ''' </summary>
    Private Function CmdUpdateTlf_Click() As Boolean
        Bs_LicentieCodePrg = Bs_LicentieCodePrgRel

        'LicCode-items leegmaken
        For i As Integer = 1 To 48
            Me.Bs_LicentieCodeMod(i) = False
        Next
        Bs_LicentieCodeGbr = 0
        Bs_LicentieCodeAdm = 0
        Bs_LicentieCodeLic = 0
        Bs_LicentieCodeDlr = 0
        Bs_LicentieCodeLJr = 0
        Bs_LicentieCodeLMn = 0
        Bs_LicentieCodeSec = 0

        ' Without this check, typing the request code back would pass, because it holds this
        ' program's id and the recorded second.
        If (BS_LicCodeNew = New String(Bs_TlfLicCodeTot)) Then
            MsgBox(BS_TaalInVba(164, "$Item 'LicCode' is hetzelfde als de gegenereerde code"), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))
            Return False
        End If

        If (Not BS_TlfLicCode_CodeNaarItems()) Then       'Omzetten licentie-code in licentie-items
            MsgBox(BS_TaalInVba(132, "$Item 'LicCode' niet juist"), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))
            Return False
        End If


        ' The program id decoded from positions 31-32 must equal the id set through
        ' mSetApplicationId. For example, id 7 is encoded as "07" and decodes to 7.
        If (Val(Bs_LicentieCodePrg) <> Val(Bs_LicentieCodePrn)) Then
            MsgBox(BS_TaalInVba(133, "$Item 'LicCode' hoort niet bij dit programma"), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))
            Return False
        End If

        ' Bs_LicCodeSec exists only in memory. After a restart it is 0, so only a reply encoded
        ' with second 00 would match until a new request is made.
        If (Bs_LicCodeSec <> Bs_LicentieCodeSec) Then
            MsgBox(BS_TaalInVba(165, "$Item 'LicCode' hoort niet bij dit moment"), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))
            Return False
        Else
            ' BS_Schrijven_TlfCodeLicentie re-encodes the decoded items into a fresh LicCode with
            ' a new table digit. It then builds the LicLock for this machine and saves LicCode,
            ' LicLock and LicType.
            If (BS_Schrijven_TlfCodeLicentie() <> -1) Then
                MsgBox(BS_TaalInVba(167, "$Licentiecode kon niet worden opgeslagen in BRIGHT.LIC"), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))
            End If

            MsgBox(BS_TaalInVba(168, "$Licentiecode is goed opgeslagen.") & vbCrLf & vbCrLf & BS_TaalInVba(169, "$Programma afsluiten en opnieuw starten voor laden van de licentie"), MsgBoxStyle.Information, BS_TaalInVba(71, "$Controle"))
            Return True
        End If
    End Function

#End Region

#Region "BS_TlfLicCode_ItemsNaarCode"

    '===================================================
    '= BS_TlfLicCode_ItemsNaarCode
    '===================================================

    Public Function BS_TlfLicCode_ItemsNaarCode()
        '==================================================================================================================================================
        ' BSm +++
        ' BS_TlfLicCode_ItemsNaarCode: Omzetten bedrijfssystemitems naar BS_TlfLicCode_tot
        '
        ' BSm ---
        '==================================================================================================================================================

        Dim BSl_Code As String, BSl_Control As String, BSl_Punt As Integer
        Dim BSl_x1 As Long
        Dim BSl_x2
        Dim PIl_PlLtr As Integer

        ' The result stays False unless every step completes. This routine has no error trap, so
        ' an exception reaches the caller.
        BS_TlfLicCode_ItemsNaarCode = False

        ' The weight and table arrays are filled by each coding routine itself, so they are ready
        ' whatever order the routines are called in.
        BS_TlfCodePL_Activeren()
        ' Seeding from Timer (seconds since midnight) varies the table digit chosen below from run
        ' to run.
        Randomize(DateAndTime.Timer)

        'Modules => Programmawaarde
        BSl_x2 = 0
        ' The 48 flags become one number, with module 1 as the highest bit (2^47) and module 48 as
        ' 2^0. For example, modules 46 and 48 give 4 + 1 = 5. The largest value, 2^48-1, has 15
        ' digits, so it fits the 16-digit field.
        For PIi As Integer = 1 To 48
            If Bs_LicentieCodeMod(PIi) Then
                BSl_x2 = BSl_x2 + 2 ^ (48 - PIi)
            End If
        Next PIi

        'Items => codes
        BSl_Code = ""
        ' The field is left-padded with zeros to 16 digits, so 5 becomes "0000000000000005".
        ' Positions 1-16 hold the modules.
        BSl_Code = BSl_Code & Right(New String("0", 16) & LTrim(BSl_x2), 16)   'Programmawaarde
        ' Adding 100 and keeping the last two characters yields two digits: 7 gives 107 and then
        ' "07". Values of 100 or more lose their hundreds, so 123 gives "23". The fields fill
        ' positions 17-32 in the order shown.
        BSl_Code = BSl_Code & Right(100 + Bs_LicentieCodeGbr, 2)              'Gebruiker
        BSl_Code = BSl_Code & Right(100 + Bs_LicentieCodeAdm, 2)              'Administratie
        BSl_Code = BSl_Code & Right(100 + Bs_LicentieCodeLic, 2)              'Licentie
        BSl_Code = BSl_Code & Right(100 + Bs_LicentieCodeDlr, 2)              'Dealer
        BSl_Code = BSl_Code & Right(100 + Bs_LicentieCodeLJr, 2)              'Licentie-Jr
        BSl_Code = BSl_Code & Right(100 + Bs_LicentieCodeLMn, 2)              'Licentie-Mnd
        BSl_Code = BSl_Code & Right(100 + Bs_LicentieCodeSec, 2)              'Seconds
        BSl_Code = BSl_Code & Right(100 + Bs_LicentieCodePrg, 2)              'Programma-ID

        'Codes => Controlecodes
        For PIi As Integer = 1 To 32
            ' Each of the first 32 digits is multiplied by the weight for its position and the
            ' products are summed. Only the last three digits of the sum are kept. For example, a
            ' sum of 1042 gives 42, which Right(1000 + 42, 3) turns into "042" at positions 33-35.
            BSl_x1 = BSl_x1 + Val(Mid(BSl_Code, PIi, 1)) * BS_CheckCd(PIi)
        Next PIi
        BSl_x1 = (BSl_x1 Mod 1000)
        BSl_Code = BSl_Code & Right(1000 + (BSl_x1), 3)                     'Controlecode toevoegen


        'Letter voor minimaal bereik licentie-code
        Do
            ' Rnd returns a value in [0,1). Multiplied by 9 and stored in an Integer, it rounds to
            ' a digit 0..9. The loop repeats until the digit differs from the one last used or
            ' decoded.
            PIl_PlLtr = Rnd(DateAndTime.Timer) * 9
        Loop While Bs_LicentieCodeLPs = PIl_PlLtr
        Bs_LicentieCodeLPs = PIl_PlLtr              'Bewaren letter
        ' Right(10 + digit, 1) gives one character, so 3 becomes "3", placed at position 36.
        BSl_Code = BSl_Code & Right(10 + PIl_PlLtr, 1)                      '>>> Letter toevoegen voor picking


        'Codes omzetten
        BSl_Control = New String(" ", 35)
        For PIi As Integer = 1 To 35
            BSl_Punt = Val(Mid$(BS_CodePlt(PIl_PlLtr), ((PIi - 1) * 2 + 1), 2))
            Mid(BSl_Control, PIi, 1) = Mid$(BSl_Code, BSl_Punt, 1)
        Next PIi
        ' The table digit is appended unscrambled so the decoder can pick the same row before it
        ' unscrambles.
        BSl_Control = BSl_Control & Mid$(BSl_Code, 36, 1)

        ' The 36-character String goes into the Char array field, which now has exactly those 36
        ' characters.
        Bs_TlfLicCodeTot = BSl_Control
        BS_TlfLicCode_ItemsNaarCode = True
    End Function

#End Region

#Region "BS_TlfCodePL_Activeren"
    ''=================================
    ''= BS_TlfCodePL_Activeren =
    ''=================================

    Public Sub BS_TlfCodePL_Activeren()
        '==================================================================================================================================================
        ' BSm +++
        ' BS_TlfCodePL_Activeren: Initialisatie codes voor telefoon-licentie codering/decodering
        '
        ' BSm ---
        '==================================================================================================================================================

        '= Controlecodes ==================================================================================================================================

        BS_CheckCd(1) = 7 : BS_CheckCd(11) = 7 : BS_CheckCd(21) = 7 : BS_CheckCd(31) = 7
        ' The check weights repeat every ten positions, so positions 2, 12, 22 and 32 share one
        ' weight. The check loops use positions 1..32.
        BS_CheckCd(2) = 3 : BS_CheckCd(12) = 3 : BS_CheckCd(22) = 3 : BS_CheckCd(32) = 3
        BS_CheckCd(3) = 1 : BS_CheckCd(13) = 1 : BS_CheckCd(23) = 1 : BS_CheckCd(33) = 1
        BS_CheckCd(4) = 4 : BS_CheckCd(14) = 4 : BS_CheckCd(24) = 4 : BS_CheckCd(34) = 4
        BS_CheckCd(5) = 6 : BS_CheckCd(15) = 6 : BS_CheckCd(25) = 6 : BS_CheckCd(35) = 6
        BS_CheckCd(6) = 2 : BS_CheckCd(16) = 2 : BS_CheckCd(26) = 2
        BS_CheckCd(7) = 8 : BS_CheckCd(17) = 8 : BS_CheckCd(27) = 8
        BS_CheckCd(8) = 5 : BS_CheckCd(18) = 5 : BS_CheckCd(28) = 5
        BS_CheckCd(9) = 9 : BS_CheckCd(19) = 9 : BS_CheckCd(29) = 9
        BS_CheckCd(10) = 0 : BS_CheckCd(10) = 0 : BS_CheckCd(30) = 0

        '= CodePlt ========================================================================================================================================

        BS_CodePlt(0) = "1218152507202919082224321311062131172728340314050226042301161035300933"
        ' Rows 0..9 are chosen by the table digit. Each row is read as 35 two-digit positions. The
        ' encoder gathers characters by these positions and the decoder scatters them back, so
        ' decoding undoes encoding only when a row names each of 1..35 exactly once.
        BS_CodePlt(1) = "3423190821271632102413011135221828310415032507062002122609172933053014"
        BS_CodePlt(2) = "2927152318053407212404262816030612352210171314203102253019080133113209"
        BS_CodePlt(3) = "1726140922202327030604023408133230052935241531193321160710252818111201"
        BS_CodePlt(4) = "3504280234250731050610123209302908220317110126151418132719162023242133"
        BS_CodePlt(5) = "0626291230281421131917103109073411242502350501332703231516082022043218"
        BS_CodePlt(6) = "2102132603093008283517241012162322200618271132313407040114052933152519"
        BS_CodePlt(7) = "1621120704291713023410302531080506182428093522331914321527012320031126"
        BS_CodePlt(8) = "1323221925031124263032342027091812160428023106052135081401291710071533"
        BS_CodePlt(9) = "1435153006182912033211271613020908342331072617210128253310201904240522"
    End Sub

#End Region


#Region "BS_Lezen_TlfCodeLicentie_Quick"
    '===================================================
    '= BS_Lezen_TlfCodeLicentie_Quick
    '===================================================
    Public Function BS_Lezen_TlfCodeLicentie_Quick() As Integer

        ' Runs the same checks as BS_Lezen_TlfCodeLicentie, except the LicCode program id (5) and
        ' the LicCode/LicLock pairing (9), and logs fewer messages. It returns -1 on success or a
        ' numbered failure. A trapped error resumes at the exit label and returns the Integer
        ' default 0.
        On Error GoTo Err_BS_Lezen_TlfCodeLicentie_Quick

        ' Bs_IsNothing treats an empty or all-blank folder string as missing, which gives result 1
        ' without a message.
        Dim LicFolder As Object = _applicationPath     '$PIS coden van applicatiefolder

        Dim a As Double


        If Bs_IsNothing(LicFolder) Then
            Return 1
        End If

        If (Not File.Exists(LicFolder & "\BRIGHT.LIC")) Then
            MsgBox(("Licentie-bestand niet aanwezig"), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))
            Return 2
        End If

        ' This read refills Bs_TlfLicCodeTot, which the decode below works on.
        Call Bs_GetINI(LicFolder & "\BRIGHT.LIC", "LICENCE", "LicCode", Bs_TlfLicCodeTot)
        If (Bs_IsNothing(Bs_TlfLicCodeTot)) Then
            MsgBox(("Item 'LicCode' niet in licentie-bestand aanwezig"), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))
            Return 3
        End If

        If (Not BS_TlfLicCode_CodeNaarItems()) Then       'Omzetten licentie-code in licentie-items
            MsgBox(("Item 'LicCode' niet juist"), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))
            Return 4
        End If

        ' Bs_TlfLicLockTot holds the stored lock. Decoding it fills the serial or date fields, the
        ' type and the program id of the lock.
        Call Bs_GetINI(LicFolder & "\BRIGHT.LIC", "LICENCE", "LicLock", Bs_TlfLicLockTot)
        If (Bs_IsNothing(Bs_TlfLicLockTot)) Then
            MsgBox(("Item 'LicLock' niet in licentie-bestand aanwezig"), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))
            Return 6
        End If

        If (Not BS_TlfLicLock_CodeNaarItems()) Then       'Omzetten licentie-code in licentie-items
            MsgBox(("Item 'LicLock' niet juist"), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))
            Return 7
        End If

        ' The lock must carry "18" at positions 26-27, as written by BS_TlfLicLock_ItemsNaarCode.
        ' Any other value gives 8 without a message.
        If (Val(Bs_TlfLicLockPrg) <> Val(Bs_TlfLicLockPrn)) Then
            Return 8
        End If


        Dim LicLockTmp As String = Nothing

        ' A LicType of 1 or 2 in the file overrides the type decoded from lock position 11. Any
        ' other value leaves the decoded type in force.
        Call Bs_GetINI(LicFolder & "\BRIGHT.LIC", "LICENCE", "LicType", LicLockTmp)
        a = Val(LicLockTmp)
        If (a = 1) OrElse (a = 2) Then
            Bs_TlfLicLockHDt = LicLockTmp
        End If

        Select Case Bs_TlfLicLockHDt
            '=== Hard disk-serienummer ======================================================================================================
            Case 1
                ' The type 1 lock is valid only on the disk whose serial was encoded.
                Bs_BrightLicSnr = mGetDeviceSerial()
                If Val(Bs_BrightLicSnr) <> Val(Bs_TlfLicLockSnr) Then
                    Return 10
                End If

                '=== Installatie-datum =========================================================================================================
            Case 2
                ' The fields are zeroed first, so if no date is available the comparison runs
                ' against zeros.
                Bs_BrightLicEJr = 0
                Bs_BrightLicMnd = 0
                Bs_BrightLicDag = 0
                Bs_BrightLicUur = 0
                Bs_BrightLicMin = 0
                Bs_BrightLicSec = 0

                Dim _date As Date? = mGetApplicationPathCreateDate()
                If (_date.HasValue) Then
                    Bs_BrightLicEJr = Year(_date.Value)
                    Bs_BrightLicMnd = Month(_date.Value)
                    Bs_BrightLicDag = DateAndTime.Day(_date.Value)
                    Bs_BrightLicUur = Hour(_date.Value)
                    Bs_BrightLicMin = Minute(_date.Value)
                    Bs_BrightLicSec = Second(_date.Value)
                End If

                ' Year, month, day, minute and second of the folder creation date must all match
                ' the lock. The hour is decoded but not compared.
                If (Bs_BrightLicEJr <> Bs_TlfLicLockEJr) Or (Bs_BrightLicMnd <> Bs_TlfLicLockMnd) Or (Bs_BrightLicDag <> Bs_TlfLicLockDag) Or (Bs_BrightLicMin <> Bs_TlfLicLockMin) Or (Bs_BrightLicSec <> Bs_TlfLicLockSec) Then
                    Return 11
                End If

            Case Else
                MsgBox(BS_TaalInVba(128, "$Item 'LicLock-item' niet juist"), MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))
                Return 12
        End Select
        Return (-1)
Exit_BS_Lezen_TlfCodeLicentie_Quick:
        Exit Function
Err_BS_Lezen_TlfCodeLicentie_Quick:
        BS_ErrorLog_Functie = "BS_Lezen_TlfCodeLicentie_Quick"
        BS_MsgBoxErr(Err.Description & " (" & Err.Number & ")")
        Resume Exit_BS_Lezen_TlfCodeLicentie_Quick
    End Function
#End Region

#Region "BS_TlfLicCode_CodeNaarItems"

    '===================================================
    '= BS_TlfLicCode_CodeNaarItems =
    '===================================================

    Public Function BS_TlfLicCode_CodeNaarItems()
        '==================================================================================================================================================
        ' BSm +++
        ' BS_TlfLicCode_CodeNaarItems: Omzetten BS_TlfLicCode_tot naar bedrijfssystemitems
        '
        ' Return value:
        ' Function BS_TlfLicCode_CodeNaarItems As um
        ' Remarks:
        ' - Bs_TlfLicCode_tot, PIS: Licentie-code (Const Bs_TlfCodePL_Const)
        ' BSm ---
        '==================================================================================================================================================

        Dim BSl_Code As String, BSl_Control As String, BSl_Punt As Integer
        Dim BSl_x1 As Long
        Dim BSl_x2

        ' The result remains False when the check sum fails, because that path jumps straight to
        ' the exit label.
        BS_TlfLicCode_CodeNaarItems = False

        On Error GoTo Err_BS_TlfLicCode_CodeNaarItems


        BS_TlfCodePL_Activeren()

        'Lees controlecode uit
        BSl_Code = Left(New String(Bs_TlfLicCodeTot) & New String("0", 36), 36)  'Te decoderen licentie-code
        ' Val of a non-digit is 0, which selects row 0.
        Bs_LicentieCodeLPs = Val(Mid$(BSl_Code, 36, 1))

        'Codes ontsleutelen
        BSl_Control = New String(" ", 35)
        For PIi As Integer = 1 To 35
            ' This is the inverse of the encoder: input character i is written back to the
            ' position named by pair i. Positions that no pair names stay blank, and Val then
            ' reads them as 0.
            BSl_Punt = Val(Mid$(BS_CodePlt(Bs_LicentieCodeLPs), ((PIi - 1) * 2 + 1), 2))
            Mid(BSl_Control, BSl_Punt, 1) = Mid$(BSl_Code, PIi, 1)
        Next PIi

        'Controle
        For PIi As Integer = 1 To 32
            ' The sum is recomputed over the unscrambled digits 1..32 and compared with the three
            ' digits at 33-35. For example, "042" is read as 42 and must equal the sum modulo
            ' 1000.
            BSl_x1 = BSl_x1 + Val(Mid$(BSl_Control, PIi, 1)) * BS_CheckCd(PIi)
        Next PIi
        BSl_x1 = (BSl_x1 Mod 1000)
        If BSl_x1 <> Val(Mid$(BSl_Control, 33, 3)) Then GoTo Exit_BS_TlfLicCode_CodeNaarItems


        'Codes => Items
        Bs_LicentieCodeGbr = Val(Mid$(BSl_Control, 17, 2))  'Gebruiker
        Bs_LicentieCodeAdm = Val(Mid$(BSl_Control, 19, 2))  'Administratie
        Bs_LicentieCodeLic = Val(Mid$(BSl_Control, 21, 2))  'Licentie
        Bs_LicentieCodeDlr = Val(Mid$(BSl_Control, 23, 2))  'Dealer
        Bs_LicentieCodeLJr = Val(Mid$(BSl_Control, 25, 2))  'Licentie-Jr
        Bs_LicentieCodeLMn = Val(Mid$(BSl_Control, 27, 2))  'Licentie-Mnd
        Bs_LicentieCodeSec = Val(Mid$(BSl_Control, 29, 2))  'Seconds
        Bs_LicentieCodePrn = Val(Mid$(BSl_Control, 31, 2))  'Bs_TlfLicLockPrg T.b.v. controle

        ' The flags are taken greedily from the highest power down. For example, 5 is at least
        ' 2^2, which sets module 46 and leaves 1; that 1 sets module 48, and every other module is
        ' cleared.
        BSl_x2 = Val(Mid$(BSl_Control, 1, 16))              'Programmawaarde
        For PIi As Integer = 1 To 48
            If BSl_x2 >= 2 ^ (48 - PIi) Then
                Bs_LicentieCodeMod(PIi) = True
                BSl_x2 = BSl_x2 - (2 ^ (48 - PIi))
            Else
                Bs_LicentieCodeMod(PIi) = False
            End If
        Next PIi

        BS_TlfLicCode_CodeNaarItems = True

        ' End BS_TlfLicCode_CodeNaarItems
Exit_BS_TlfLicCode_CodeNaarItems:
        Exit Function
Err_BS_TlfLicCode_CodeNaarItems:
        BS_ErrorLog_Functie = "BS_TlfLicCode_CodeNaarItems"
        BS_MsgBoxErr(Err.Description & " (" & Err.Number & ")")
        Resume Exit_BS_TlfLicCode_CodeNaarItems
    End Function

#End Region

#Region "BS_TlfLicLock_CodeNaarItems"

    ''=========================================================
    ''= BS_TlfLicLock_CodeNaarItems =
    ''=========================================================

    Public Function BS_TlfLicLock_CodeNaarItems()
        '==================================================================================================================================================
        ' BSm +++
        ' BS_TlfLicLock_CodeNaarItems: Omzetten BS_TlfLicLock_tot naar bedrijfssystemitems
        '
        ' Return value:
        ' Function contname As Integer
        ' Remarks:
        ' Parameter(s):
        ' - Bs_TlfLicLock_tot, PIS: Telefoonunit-lock (Const Bs_TlfCodePL_Const)
        ' BSm ---
        '==================================================================================================================================================

        Dim BSl_Code As String, BSl_Control As String, BSl_Punt As Integer
        Dim BSl_x1 As Long

        ' The result stays False on a check sum mismatch or a trapped error. The error path also
        ' logs the message.
        BS_TlfLicLock_CodeNaarItems = False

        On Error GoTo Err_BS_TlfLicLock_CodeNaarItems


        BS_TlfCodePL_Activeren()


        'Lees controlecode uit
        BSl_Code = Left(New String(Bs_TlfLicLockTot) & New String("0", 36), 36)  'Te decoderen licentie-code
        ' The same Bs_LicentieCodeLPs field as in LicCode decoding is overwritten here. The next
        ' encoder call therefore avoids the lock's table digit, not the code's.
        Bs_LicentieCodeLPs = Val(Mid$(BSl_Code, 36, 1))


        'Codes ontsleutelen
        BSl_Control = New String(" ", 35)
        For PIi As Integer = 1 To 35
            BSl_Punt = Val(Mid$(BS_CodePlt(Bs_LicentieCodeLPs), ((PIi - 1) * 2 + 1), 2))
            Mid(BSl_Control, BSl_Punt, 1) = Mid$(BSl_Code, PIi, 1)
        Next PIi

        'Controle
        For PIi As Integer = 1 To 32
            BSl_x1 = BSl_x1 + Val(Mid$(BSl_Control, PIi, 1)) * BS_CheckCd(PIi)
        Next PIi
        BSl_x1 = (BSl_x1 Mod 1000)
        ' The unscramble and the check are the same as for LicCode, using the same weights and
        ' table rows.
        If BSl_x1 <> Val(Mid$(BSl_Control, 33, 3)) Then GoTo Exit_BS_TlfLicLock_CodeNaarItems


        'Codes => Items
        Bs_TlfLicLockL10 = Mid(BSl_Control, 1, 10)           'Laatste 10 posities om aan licentie-codecode anatoe te checken
        ' Position 11 holds the type. For type 1, positions 12-25 are the serial. For type 2, they
        ' are the year (4 digits) followed by month, day, hour, minute and second (2 each). Other
        ' types leave these fields as they were.
        Bs_TlfLicLockHDt = Val(Mid(BSl_Control, 11, 1))      'Hard disk-serienummer of Installatie datum 
        Select Case Bs_TlfLicLockHDt
            Case 1
                Bs_TlfLicLockSnr = Mid(BSl_Control, 12, 14)  'Hard disk-serienummer

            Case 2
                Bs_TlfLicLockEJr = Val(Mid(BSl_Control, 12, 4))  'Jaar   
                Bs_TlfLicLockMnd = Val(Mid(BSl_Control, 16, 2))  'Maand   
                Bs_TlfLicLockDag = Val(Mid(BSl_Control, 18, 2))  'Dag   
                Bs_TlfLicLockUur = Val(Mid(BSl_Control, 20, 2))  'Uur  
                Bs_TlfLicLockMin = Val(Mid(BSl_Control, 22, 2))  'Minuten 
                Bs_TlfLicLockSec = Val(Mid(BSl_Control, 24, 2))  'Seconden 
        End Select

        ' Positions 26-27 carry the program id of the lock, compared with the constant 18.
        ' Positions 28-32 are the random digits.
        Bs_TlfLicLockPrn = Val(Mid(BSl_Control, 26, 2))      'Bs_TlfLicLockPrg T.b.v. controle
        BSl_x1 = Val(Mid(BSl_Control, 28, 5))                'Random waarde

        BS_TlfLicLock_CodeNaarItems = True

        'End BS_TlfLicLock_CodeNaarItems
Exit_BS_TlfLicLock_CodeNaarItems:
        Exit Function
Err_BS_TlfLicLock_CodeNaarItems:
        BS_ErrorLog_Functie = "BS_TlfLicLock_CodeNaarItems"
        BS_MsgBoxErr(Err.Description & " (" & Err.Number & ")")
        Resume Exit_BS_TlfLicLock_CodeNaarItems
    End Function

#End Region

#Region "BS_Lezen_TlfCodeLicentie"
    '===================================================
    '= BS_Lezen_TlfCodeLicentie
    '===================================================
    Public Function BS_Lezen_TlfCodeLicentie() As Integer
        '==================================================================================================================================================
        ' BSm +++
        ' BS_Lezen_TlfCodeLicentie-formula: 
        '
        ' Return value:
        ' Function contname As Integer
        '   - -1: geslaagd
        '   - overige: mislukt
        '
        ' Remarks:
        ' BSm ---
        '==================================================================================================================================================

        On Error GoTo Err_BS_Lezen_TlfCodeLicentie

        ' Full validation with a logged message for most failures. Return values are -1 on
        ' success; 1 for no folder; 2 for no file; 3 for no LicCode; 4 for a bad LicCode check
        ' sum; 5 for a wrong program; 6 for no LicLock; 7 for a bad LicLock; 8 for a wrong lock
        ' program; 9 for a mismatched pair; 10 for the serial; 11 for the date; 12 for an unknown
        ' type. A trapped error returns 0.
        Dim LicFolder As Object = _applicationPath     '$PIS coden van applicatiefolder

        Dim LicType As String
        Dim a As Double

        Dim _date As Date?

        If Bs_IsNothing(LicFolder) Then
            MsgBox(BS_TaalInVba(121, "$Pad naar licentie-bestand niet juist"), MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))
            Return 1
        End If

        ' Type 1 is the default until the file supplies 1 or 2 under LicType.
        Bs_TlfLicLockHDt = 1                                   'Hard disk-serienummer
        LicType = "0"
        If (Not System.IO.Path.GetFullPath(LicFolder & "\BRIGHT.LIC") = "") Then
            Call Bs_GetINI(LicFolder & "\BRIGHT.LIC", "LICENCE", "LicType", LicType)
            a = Val(LicType)
            If (a = 1) OrElse (a = 2) Then
                Bs_TlfLicLockHDt = LicType
            End If
        End If

        If (System.IO.Path.GetFullPath(LicFolder & "\BRIGHT.LIC") = "") Then
            MsgBox(BS_TaalInVba(122, "$Licentie-bestand niet aanwezig"), MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))
            Return 2
        End If

        ' A missing LicCode returns 3 without a log entry. BS_CmdCheckTlf then logs that a new
        ' code is being created.
        Call Bs_GetINI(LicFolder & "\BRIGHT.LIC", "LICENCE", "LicCode", Bs_TlfLicCodeTot)
        If (Bs_IsNothing(Bs_TlfLicCodeTot)) Then
            Return 3
        End If

        If (Not BS_TlfLicCode_CodeNaarItems()) Then       'Omzetten licentie-code in licentie-items
            MsgBox(BS_TaalInVba(132, "$Item 'LicCode' niet juist"), MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))

            Return 4
        End If

        ' The decoded program id must equal the id set with mSetApplicationId. A mismatch returns
        ' 5 silently.
        If (Val(Bs_LicentieCodePrg) <> Val(Bs_LicentieCodePrn)) Then


            Return 5
        End If

        '=== Controle op apparaat ==============================================================================================================

        Call Bs_GetINI(LicFolder & "\BRIGHT.LIC", "LICENCE", "LicLock", Bs_TlfLicLockTot)
        If (Bs_IsNothing(Bs_TlfLicLockTot)) Then
            MsgBox(BS_TaalInVba(123, "$Item 'LicLock' niet in licentie-bestand aanwezig"), MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))

            Return 6
        End If

        If (Not BS_TlfLicLock_CodeNaarItems()) Then       'Omzetten licentie-code in licentie-items
            MsgBox(BS_TaalInVba(124, "$Item 'LicLock' niet juist"), MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))

            Return 7
        End If

        If (Val(Bs_TlfLicLockPrg) <> Val(Bs_TlfLicLockPrn)) Then
            MsgBox(BS_TaalInVba(125, "$Item 'LicLock' hoort niet bij dit programma"), MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))

            Return 8
        End If

        ' The lock carries a copy of the last ten characters of the LicCode it was encoded with.
        ' Only a LicCode and LicLock written together by BS_Schrijven_TlfCodeLicentie pass this
        ' check.
        If (Not (Right(New String(Bs_TlfLicCodeTot), 10) = New String(Bs_TlfLicLockL10))) Then
            MsgBox(BS_TaalInVba(129, "$Item 'LicCode' en 'LicLock' horen niet bij elkaar"), MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))
            Return 9
        End If

        ' LicType is read again after the lock has been decoded, so a 1 or 2 in the file wins over
        ' the type stored in lock position 11.
        Call Bs_GetINI(LicFolder & "\BRIGHT.LIC", "LICENCE", "LicType", LicType)
        a = Val(LicType)
        If (a = 1) OrElse (a = 2) Then
            Bs_TlfLicLockHDt = LicType
        End If

        '=== Controle op apparaat ==============================================================================================================
        Select Case Bs_TlfLicLockHDt
            '=== Hard disk-serienummer ======================================================================================================
            Case 1

                ' As in the quick check, serials are compared numerically through Val.
                Bs_BrightLicSnr = mGetDeviceSerial()

                If Val(Bs_BrightLicSnr) <> Val(Bs_TlfLicLockSnr) Then
                    MsgBox(BS_TaalInVba(126, "$Item 'LicLock-sn' niet juist"), MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))
                    Return 10
                End If

                '=== Installatie-datum =========================================================================================================
            Case 2
                Bs_BrightLicEJr = 0
                Bs_BrightLicMnd = 0
                Bs_BrightLicDag = 0
                Bs_BrightLicUur = 0
                Bs_BrightLicMin = 0
                Bs_BrightLicSec = 0

                _date = mGetApplicationPathCreateDate()
                If (_date.HasValue) Then
                    Bs_BrightLicEJr = Year(_date.Value)
                    Bs_BrightLicMnd = Month(_date.Value)
                    Bs_BrightLicDag = DateAndTime.Day(_date.Value)
                    Bs_BrightLicUur = Hour(_date.Value)
                    Bs_BrightLicMin = Minute(_date.Value)
                    Bs_BrightLicSec = Second(_date.Value)
                End If

                ' The hour is left out here as well; the other five date parts must all match.
                If (Bs_BrightLicEJr <> Bs_TlfLicLockEJr) Or (Bs_BrightLicMnd <> Bs_TlfLicLockMnd) Or (Bs_BrightLicDag <> Bs_TlfLicLockDag) Or (Bs_BrightLicMin <> Bs_TlfLicLockMin) Or (Bs_BrightLicSec <> Bs_TlfLicLockSec) Then
                    MsgBox(BS_TaalInVba(127, "$Item 'LicLock-dt' niet juist"), MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))

                    Return 11
                End If
            Case Else
                MsgBox(BS_TaalInVba(128, "$Item 'LicLock-item' niet juist"), MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))
                Return 12
        End Select

        Return (-1)


Exit_BS_Lezen_TlfCodeLicentie:
        Exit Function

Err_BS_Lezen_TlfCodeLicentie:
        BS_ErrorLog_Functie = "BS_Lezen_TlfCodeLicentie"
        BS_MsgBoxErr(Err.Description & " (" & Err.Number & ")")
        Resume Exit_BS_Lezen_TlfCodeLicentie
    End Function
#End Region

#Region "BS_Schrijven_TlfCodeLicentie"
    '===================================================
    '= BS_Schrijven_TlfCodeLicentie
    '===================================================
    Public Function BS_Schrijven_TlfCodeLicentie() As Integer
        '==================================================================================================================================================
        ' BSm +++
        ' BS_Schrijven_TlfCodeLicentie-formula: 
        '
        ' Return value:
        ' Function contname As Integer
        '   - -1: geslaagd
        '   - overige: mislukt
        '
        ' Remarks:
        ' Parameter(s): 
        ' - Bs_TlfLicCodeTot, In: Licentie-code (Const Bs_TlfCodePL_Const)
        ' - Bs_TlfLicLockTot, In: Telefoonunit-lock (Const Bs_TlfCodePL_Const)
        ' BSm ---
        '==================================================================================================================================================

        On Error GoTo Err_BS_Schrijven_TlfCodeLicentie

        ' Writes LicCode, LicLock and LicType into BRIGHT.LIC under section LICENCE. It returns -1
        ' on success, 2 to 7 for the step that failed, or 0 after a trapped error.
        Dim LicFolder As Object = _applicationPath     '$PIS coden van applicatiefolder

        Dim _date As Date?

        If (Not System.IO.File.Exists(LicFolder & "\BRIGHT.LIC")) Then
            ' Close releases the handle of the newly created empty file so that the INI writes
            ' below can open it.
            System.IO.File.Create(LicFolder & "\BRIGHT.LIC").Close()
        End If

        ' The serial and the creation date are both measured whatever the type, so the lock fields
        ' are filled for either type.
        Bs_BrightLicSnr = mGetDeviceSerial()
        Bs_BrightLicEJr = 0
        Bs_BrightLicMnd = 0
        Bs_BrightLicDag = 0
        Bs_BrightLicUur = 0
        Bs_BrightLicMin = 0
        Bs_BrightLicSec = 0

        _date = mGetApplicationPathCreateDate()
        If (_date.HasValue) Then
            Bs_BrightLicEJr = Year(_date.Value)
            Bs_BrightLicMnd = Month(_date.Value)
            Bs_BrightLicDag = DateAndTime.Day(_date.Value)
            Bs_BrightLicUur = Hour(_date.Value)
            Bs_BrightLicMin = Minute(_date.Value)
            Bs_BrightLicSec = Second(_date.Value)
        End If

        ' The measured machine values become the lock values that BS_TlfLicLock_ItemsNaarCode
        ' encodes.
        Bs_TlfLicLockSnr = Bs_BrightLicSnr          '$Hard disk-serienummer
        Bs_TlfLicLockEJr = Bs_BrightLicEJr          '$Licentie installatie-jaar
        Bs_TlfLicLockMnd = Bs_BrightLicMnd          '$Licentie installatie-maand
        Bs_TlfLicLockDag = Bs_BrightLicDag          '$Licentie installatie-dag
        Bs_TlfLicLockUur = Bs_BrightLicUur          '$Licentie installatie-uur
        Bs_TlfLicLockMin = Bs_BrightLicMin          '$Licentie installatie-minuten
        Bs_TlfLicLockSec = Bs_BrightLicSec          '$Licentie installatie-seconden

        ' LicCode is rebuilt from the current items with a new table digit. This has to happen
        ' before the lock is built, because the lock copies the last ten characters of this new
        ' code.
        If (Not BS_TlfLicCode_ItemsNaarCode()) Then Return 2       'Omzetten licentie-items in licentie-code

        If (Not Bs_SaveINI(LicFolder & "\BRIGHT.LIC", "LICENCE", "LicCode", Bs_TlfLicCodeTot)) Then
            MsgBox(BS_TaalInVba(136, "$Fout bij schrijven 'LicCode' in licentie-bestand"), MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))
            Return 3
        End If


        If (Not BS_TlfLicLock_ItemsNaarCode()) Then                         'Omzetten licentie-items in licentie-code
            MsgBox(BS_TaalInVba(124, "$Item 'LicLock' niet juist"), MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))
            Return 4
        End If

        If (Not Bs_SaveINI(LicFolder & "\BRIGHT.LIC", "LICENCE", "LicLock", Bs_TlfLicLockTot)) Then
            MsgBox(BS_TaalInVba(137, "$Fout bij schrijven 'LicLock' in licentie-bestand"), MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))
            Return 5
        End If


        ' Bs_TlfLicLockHDt is an Integer, so Bs_IsNothing reports it as missing only when it is 0.
        ' A value set by an earlier read or decode passes.
        If (Bs_IsNothing(Bs_TlfLicLockHDt)) Then
            MsgBox(BS_TaalInVba(134, "$Item 'LicType' niet juist' in licentie-bestand"), MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))
            Return 6
        End If
        ' The Integer type becomes the text "1" or "2", which the readers turn back into a number
        ' with Val.
        Dim _type As String = Bs_TlfLicLockHDt
        If (Not Bs_SaveINI(LicFolder & "\BRIGHT.LIC", "LICENCE", "LicType", _type)) Then
            MsgBox(BS_TaalInVba(135, "$Fout bij schrijven 'LicType' in licentie-bestand' in licentie-bestand"), MsgBoxStyle.Critical, BS_TaalInVba(71, "$Controle"))
            Return 7
        End If

        Return -1       'Gelukt

Exit_BS_Schrijven_TlfCodeLicentie:
        Exit Function

Err_BS_Schrijven_TlfCodeLicentie:
        BS_ErrorLog_Functie = "BS_Schrijven_TlfCodeLicentie"
        BS_MsgBoxErr(Err.Description & " (" & Err.Number & ")")
        Resume Exit_BS_Schrijven_TlfCodeLicentie
    End Function
#End Region


#Region "BS_TlfLicLock_ItemsNaarCode"

    '===================================================
    '= BS_TlfLicLock_ItemsNaarCode
    '===================================================

    Public Function BS_TlfLicLock_ItemsNaarCode()
        '==================================================================================================================================================
        ' BSm +++
        ' BS_TlfLicLock_ItemsNaarCode: Omzetten bedrijfssystemitems naar BS_TlfLicLock_tot
        '
        ' Return value:
        ' Function BS_TlfLicLock_ItemsNaarCode As um
        ' Remarks:
        ' Paramter(s): 
        ' - BS_TlfCodePL_Const, Uit: Telefoonunit-lock (Const Bs_TlfCodePL_Const), Screen, Disc
        ' BSm ---
        '==================================================================================================================================================

        Dim BSl_Code As String, BSl_Control As String, BSl_Punt As Integer
        Dim BSl_Tmp1 As String
        Dim BSl_x1 As Long
        Dim PIl_PlLtr As Integer

        BS_TlfLicLock_ItemsNaarCode = False

        On Error GoTo Err_BS_TlfLicLock_ItemsNaarCode

        BS_TlfCodePL_Activeren()

        'Items => codes
        Bs_TlfLicLockL10 = Right(New String(Bs_TlfLicCodeTot), 10)

        BSl_Code = ""
        'laatste 10 posities om aan licentie-codecode anatoe te checken
        BSl_Code = BSl_Code & Right(New String("0", 10) & LTrim(New String(Bs_TlfLicLockL10)), 10)
        'Hard disk-serienummer of Installatie datum 
        BSl_Code = BSl_Code & Right(New String("0", 1) & LTrim(Bs_TlfLicLockHDt), 1)

        Select Case Bs_TlfLicLockHDt
            Case 1
                'Hard disk-serienummer
                BSl_Tmp1 = Right(New String("0", 14) & CStr(Math.Abs(Val(Bs_TlfLicLockSnr))), 14)
                If (Val(Bs_TlfLicLockSnr) < 0) Then
                    Mid(BSl_Tmp1, 1, 1) = "-"
                End If
                BSl_Code = BSl_Code & BSl_Tmp1

            Case 2
                'Installatie datum 
                'Jaar   
                BSl_Code = BSl_Code & Right(10000 + Bs_TlfLicLockEJr, 4)
                'Maand   
                BSl_Code = BSl_Code & Right(100 + Bs_TlfLicLockMnd, 2)
                'Dag   
                BSl_Code = BSl_Code & Right(100 + Bs_TlfLicLockDag, 2)
                'Uur  
                BSl_Code = BSl_Code & Right(100 + Bs_TlfLicLockUur, 2)
                'Minuten 
                BSl_Code = BSl_Code & Right(100 + Bs_TlfLicLockMin, 2)
                'Secondes 
                BSl_Code = BSl_Code & Right(100 + Bs_TlfLicLockSec, 2)

        End Select
        ' Right(118, 2) gives "18", the value checked against the constant Bs_TlfLicLockPrg when
        ' the lock is read.
        BSl_Code = BSl_Code & Right(118, 2)                                   'Bs_TlfLicLockPrg 
        ' Int(99999 * Rnd) gives 0..99998, and the zero padding makes it exactly five digits at
        ' positions 28-32.
        BSl_Code = BSl_Code & Right("00000" & Int((99999 * Rnd(Rnd(DateAndTime.Timer)))), 5)


        'Codes => Controlecodes
        'Controle
        For PIi As Integer = 1 To 32
            ' This is the same weighted sum modulo 1000 as in LicCode, stored at positions 33-35.
            BSl_x1 = BSl_x1 + Val(Mid(BSl_Code, PIi, 1)) * BS_CheckCd(PIi)
        Next PIi
        BSl_x1 = (BSl_x1 Mod 1000)
        BSl_Code = BSl_Code & Right(1000 + (BSl_x1), 3)                     'Controlecode toevoegen


        'Letter voor minimaal bereik licentie-code
        Do                                                                  'PLw: telefoonlock-code noodzakelijk verschillend van vorige (en daar vorige = default)
            PIl_PlLtr = Rnd(DateAndTime.Timer) * 9
        Loop While Bs_LicentieCodeLPs = PIl_PlLtr
        Bs_LicentieCodeLPs = PIl_PlLtr              'Bewaren letter
        BSl_Code = BSl_Code & Right(10 + PIl_PlLtr, 1)                      '>>> Letter toevoegen voor picking


        'Codes omzetten
        BSl_Control = New String(" ", 35)
        For PIi As Integer = 1 To 35
            ' The lock uses the same scramble as LicCode. Its table digit goes at position 36.
            BSl_Punt = Val(Mid$(BS_CodePlt(PIl_PlLtr), ((PIi - 1) * 2 + 1), 2))
            Mid(BSl_Control, PIi, 1) = Mid$(BSl_Code, BSl_Punt, 1)
        Next PIi
        BSl_Control = BSl_Control & Mid$(BSl_Code, 36, 1)

        Bs_TlfLicLockTot = BSl_Control
        BS_TlfLicLock_ItemsNaarCode = True

        ' End BS_TlfLicLock_ItemsNaarCode
Exit_BS_TlfLicLock_ItemsNaarCode:
        Exit Function
Err_BS_TlfLicLock_ItemsNaarCode:
        BS_ErrorLog_Functie = "BS_TlfLicLock_ItemsNaarCode"
        BS_MsgBoxErr(Err.Description & " (" & Err.Number & ")")
        Resume Exit_BS_TlfLicLock_ItemsNaarCode
    End Function

#End Region

#Region "Bs_IsNothing"

    ''' <summary>
    ''' Returns True for values treated as absent. These are Nothing, False, numeric zero, and
    ''' strings that are empty, blank or made only of Chr(0). Types not listed also count as absent.
    ''' </summary>
    Public Function Bs_IsNothing(ByVal In_Waarde As Object) As Boolean

        Dim RVL_Resultaat As Boolean = True

        Select Case VarType(In_Waarde)
            Case Microsoft.VisualBasic.VariantType.Boolean
                If (CBool(In_Waarde)) Then RVL_Resultaat = False
            Case Microsoft.VisualBasic.VariantType.Integer, Microsoft.VisualBasic.VariantType.Single, Microsoft.VisualBasic.VariantType.Double, Microsoft.VisualBasic.VariantType.Currency, Microsoft.VisualBasic.VariantType.Decimal, Microsoft.VisualBasic.VariantType.Byte, Microsoft.VisualBasic.VariantType.Long
                If (In_Waarde <> 0) Then RVL_Resultaat = False


            Case Microsoft.VisualBasic.VariantType.Date
                Select Case In_Waarde
                    Case 0
                        If (Year(CDate(In_Waarde)) = 1899) And (Month(CDate(In_Waarde)) = 12) And (DateAndTime.Day(CDate(In_Waarde)) = 30) And (Hour(CDate(In_Waarde)) = 0) And (Minute(CDate(In_Waarde)) = 0) And (Second(CDate(In_Waarde)) = 0) Then
                            RVL_Resultaat = False
                        End If
                    Case Is > 0
                        RVL_Resultaat = False
                End Select

            Case Microsoft.VisualBasic.VariantType.String
                ' Both tests must pass for the string to count as present: non-blank after Trim
                ' and not all Chr(0).
                If (Len(Trim(CStr(In_Waarde))) > 0) And (In_Waarde <> New String(Chr(0), Len(In_Waarde))) Then
                    RVL_Resultaat = False

                End If
            ' 8210 is VariantType.Array (8192) plus VariantType.Char (18). A Char array therefore
            ' counts as present whatever its contents.
            Case 8210
                RVL_Resultaat = False
            Case Microsoft.VisualBasic.VariantType.Array
                RVL_Resultaat = False
            Case Microsoft.VisualBasic.VariantType.Empty
        End Select

        Return (RVL_Resultaat)

    End Function

#End Region

#Region "Bs_GetINI"

    ''' <summary>
    ''' The current value of Uit_Cont is passed to Ini.mGet as the default and replaced by its
    ''' result. The Boolean result is never assigned, so callers read only the ByRef value.
    ''' </summary>
    Public Function Bs_GetINI(ByVal In_Flnm As String, ByVal In_Group As String, ByVal In_Item As String, ByRef Uit_Cont As String) As Boolean
        'In_Flnm:string Bestandsnaam (met volledige padspecificatie)
        'In_Group:string Groep
        'In_Item:string Item
        'Uit_Cont:string Waarde
        '-------------------------------------------------------------------------------------------------------------------------------------------------------------------
        Uit_Cont = Ini.mGet(In_Flnm, In_Group, In_Item, Uit_Cont)

    End Function

#End Region

#Region "Bs_SaveINI"

    Public Function Bs_SaveINI(ByVal In_Flnm As Object, ByVal In_Group As Object, ByVal In_Item As Object, ByVal In_Cont As Object) As Boolean
        'In_Flnm:string Bestandsnaam (met volledige padspecificatie)
        'In_Group:string Groep
        'In_Item:string Item
        'In_Cont:string Waarde
        '-------------------------------------------------------------------------------------------------------------------------------------------------------------------

        Try

            ' True is set only when Ini.mSet returns without an exception. An exception is logged
            ' and the result stays at the default, False.
            Ini.mSet(CStr(In_Flnm), CStr(In_Group), CStr(In_Item), CStr(In_Cont))
            Bs_SaveINI = True

        Catch EX2 As Exception
            Log.mWrite(NEnums.EState.Err, EX2)

        End Try

    End Function

#End Region

    ''' <summary>
    ''' The tag is ignored and the text is returned unchanged, so logged messages keep their leading
    ''' "$".
    ''' </summary>
    Private Function BS_TaalInVba(ByVal BSl_Tag As Long, ByVal Txt As String) As String
        Return Txt
    End Function


#Region "BS_MsgBoxErr"
    '=== BS_MsgBoxErr ==============================================================================================================================

    Public Sub BS_MsgBoxErr(Optional ByVal In_Melding As String = "", Optional In_LogExtraTekst As String = "", Optional ByVal In_AlleenLogJN As Boolean = False)
        ' Only In_Melding is logged, always at error level.
        Log.mWrite(NEnums.EState.Err, In_Melding)

    End Sub
#End Region

    ''' <summary>
    ''' This method stands in for the Visual Basic MsgBox inside this class, so no dialog appears.
    ''' Critical is 16, OkOnly + Critical is 0 + 16 = 16, and both log as errors. Information is 64
    ''' and logs as info. Any other value logs as an error.
    ''' </summary>
    Public Sub MsgBox(iMessage As String, iMsgBoxStyle As Integer, iTitle As String)

        Select Case iMsgBoxStyle
            Case 16
                Log.mWrite(NEnums.EState.Err, iMessage)
            Case 64
                Log.mWrite(NEnums.EState.Info, iMessage)
            Case Else
                Log.mWrite(NEnums.EState.Err, iMessage)
        End Select
    End Sub

#End Region

#Region "DECLARATIONS"

    '= TelefoonCode / License-Lock [General]
    Dim Bs_LicentieCodePrgRel As Integer
    ''' <summary>
    ''' Copied from Bs_LicentieCodePrgRel and encoded at LicCode positions 31-32.
    ''' </summary>
    Dim Bs_LicentieCodePrg As Integer   'PIs LicCode-ID
    ''' <summary>
    ''' The program id decoded from LicCode positions 31-32, which must equal Bs_LicentieCodePrg.
    ''' </summary>
    Public Bs_LicentieCodePrn As Integer   'PIs LicCode-ID
    ''' <summary>
    ''' Encoded as "18" at lock positions 26-27 and compared after decoding.
    ''' </summary>
    Const Bs_TlfLicLockPrg As Integer = 18     'Programma-ID bij functie LicLock
    Dim Bs_TlfLicLockPrn As Integer     'LicLock-ID

    ''' <summary>
    ''' Index 0 is unused. Flags 1..48 map to the bits of the 16-digit module field.
    ''' </summary>
    Dim Bs_LicentieCodeMod(48) As Boolean    'PIL (x(48)) Bedrijfssysteemmodule, Actieve programmafuncties (screens)
    Dim Bs_LicentieCodeGbr As Integer   'PIg Gebruiker 
    Dim Bs_LicentieCodeAdm As Integer   'PIg Administratie 
    Dim Bs_LicentieCodeLic As Integer   'PIs Licentie-no
    Dim Bs_LicentieCodeDlr As Integer   'PIs Dealer-no
    Dim Bs_LicentieCodeLJr As Integer   'PIL(xx) Licentie-Jr
    Dim Bs_LicentieCodeLMn As Integer   'PIL(12) Licentie-Mnd 
    Dim Bs_LicentieCodeSec As Integer   'PIs daren (licentiecodes wijzigen maar 1x per minuut) (was "Bs_TlfLicCodeMNo")
    ''' <summary>
    ''' Both the LicCode and the LicLock routines read and write this field, and the encoders pick a
    ''' digit different from its current value.
    ''' </summary>
    Dim Bs_LicentieCodeLPs As Integer   'PIs Telefoonunit-lock-menu-code 0 t/m 9 t.b.v. versie-onderscheidend

    '= Telefoonlicentie
    Public Bs_TlfLicCodeTot(36) As Char         'PIs telefoonunit-licentie-code (37)
    ''' <summary>
    ''' Holds the scrambled 36-character lock, with its table digit at position 36.
    ''' </summary>
    Dim Bs_TlfLicLockTot(36) As Char            'PIS telefoonunit-lock (37)
    ''' <summary>
    ''' Holds the ten characters that link a lock to its LicCode.
    ''' </summary>
    Dim Bs_TlfLicLockL10(10) As Char            'PIs laatste 10 posities bij cd-check (als string)
    ''' <summary>
    ''' 1 locks to the disk serial and 2 to the folder creation date. Any other value fails
    ''' validation with 12.
    ''' </summary>
    Dim Bs_TlfLicLockHDt As Integer             'PIs harddisk-serienummer-type (1) of Installatie date
    Dim Bs_TlfLicLockSnr As String              'PIs Harddisk-serienummer
    Dim Bs_TlfLicLockEJr As Integer             'PIs Licentie installatie-jaar
    Dim Bs_TlfLicLockMnd As Integer             'PIs Licentie installatie-maand
    Dim Bs_TlfLicLockDag As Integer             'PIs Licentie installatie-dag
    Dim Bs_TlfLicLockUur As Integer             'PIs Licentie installatie-uur
    Dim Bs_TlfLicLockMin As Integer             'PIs Licentie installatie-minuten
    Dim Bs_TlfLicLockSec As Integer             'PIs Licentie installatie-sekunden

    ''' <summary>
    ''' The Bs_BrightLic fields hold values measured on this machine. The Bs_TlfLicLock fields hold
    ''' values decoded from or encoded into the lock, and validation compares the two sets.
    ''' </summary>
    Public Bs_BrightLicSnr As String               'PIs Bright - Licentie-lock serienummer (npv harddisk)
    Public Bs_BrightLicEJr As Integer              'PIs Bright - Licentie installatie-jaar 
    Public Bs_BrightLicMnd As Integer              'PIs Bright - Licentie installatie-maand 
    Public Bs_BrightLicDag As Integer              'PIs Bright - Licentie installatie-dag 
    Public Bs_BrightLicUur As Integer              'PIs Bright - Licentie installatie-uur 
    Public Bs_BrightLicMin As Integer              'PIs Bright - Licentie installatie-minuten 
    Public Bs_BrightLicSec As Integer              'PIs Bright - Licentie installatie-sekunden 

    ''' <summary>
    ''' Lives only in this instance, so it is lost when the process ends.
    ''' </summary>
    Dim Bs_LicCodeSec As Integer                   'PIs sekunden om te toetsen of licentiecodes worden gemanipuleerd
    ''' <summary>
    ''' Compared in CmdUpdateTlf_Click so that the request code itself is refused as a reply.
    ''' </summary>
    Dim BS_LicCodeNew As String                    'PIs opslag tijdens updeten telefoonlicentie


    '= Algemeen [General]
    Dim BS_CheckCd(35) As Integer           'PIt Controlecijfer 
    Dim BS_CodePlt(9) As String             'PIs Telefoonlock-code-plate nr 0 t/m 9

    ''' <summary>
    ''' Set to the name of the routine whose error trap logged last.
    ''' </summary>
    Dim BS_ErrorLog_Functie As String       'PIs Procedure

    Private _applicationPath As String
    Private _applicationName As String
    ''' <summary>
    ''' Created on the first call of mGetInstance and used by every shared method.
    ''' </summary>
    Private Shared _instance As LicencePhoneCode

#End Region

End Class

End Namespace
