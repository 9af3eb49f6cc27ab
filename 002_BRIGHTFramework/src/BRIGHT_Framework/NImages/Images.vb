Imports System.Drawing.Drawing2D
Imports System.IO

Namespace BRIGHT_Framework.NImages

#Region "Images"

    ''' <summary>
    ''' Hands out the embedded PNG icons by EImages value. The name map is filled once, in the
    ''' shared constructor.
    ''' </summary>
    Public Class Images
#Region "Enums"

        ''' <summary>
        ''' Every value except NOTSET needs an entry in mInitImages. For a value without one, mGet
        ''' throws KeyNotFoundException.
        ''' </summary>
        Public Enum EImages
            ''' <summary>
            ''' NOTSET is the first member, so it has the value 0 and is what an unassigned EImages
            ''' field holds. mGet returns Nothing for it instead of looking it up, which is why it
            ''' has no entry in mInitImages.
            ''' </summary>
            NOTSET
            ''' <summary>
            ''' Members get implicit ascending integers from 0 in declaration order, so inserting a
            ''' member shifts the numeric value of every later one. The order of the Add calls in
            ''' mInitImages has no effect on these values.
            ''' </summary>
            LOGOBRIGHT
            ADD
            ANIMAL
            ARROWDOWN_SIMPLE
            ARROWENTER_SIMPLE
            ARROWLEFT
            ARROWLEFT_SIMPLE
            ARROWRIGHT
            ARROWRIGHT_SIMPLE
            ARROWUP_SIMPLE
            BARCODE
            CLIENT
            CHECK
            CONNECTION
            CROSS
            DATABASE
            DIAGNOSTIC
            DIRECTION_DOWN
            DIRECTION_UP
            DISK
            DOOR
            DOOR_WHITE
            EDIT
            FILE
            ''' <summary>
            ''' FISNISH maps to "IconFinish.png". File names come only from the map in mInitImages,
            ''' never from the member name, so renaming a member does not change which resource it
            ''' loads.
            ''' </summary>
            FISNISH
            FOLDER
            HOME_WHITE
            INFORMATION
            KEYBOARD
            KEYBOARDBACKSPACE
            KEYBOARDENTER
            KEYBOARDSHIFT
            ''' <summary>
            ''' LABEL is declared here but added after UPDATE in mInitImages. Dictionary lookups do
            ''' not depend on insertion order, so the two lists need not line up.
            ''' </summary>
            LABEL
            LANGUAGE
            LICENSE
            LINE
            LIST
            LOCK
            MONITOR
            PASSPORT
            PRINTER
            RELATIONS
            REMOTE
            SCALE
            SERVER
            SETTINGS
            SETTINGS_WHITE
            SHIELDCONFIRMATION
            SHIELDFAILED
            SHIELDINFORMATION
            SHIELDOK
            SHIELDWARNING
            SPEAKER
            START
            SUPPORT
            SYNCHRONIZE
            TRASH
            UPDATE
            ''' <summary>
            ''' From here on, each member maps to "Icon" followed by the member name with its exact
            ''' casing, plus ".png". Examples are "IconAbout.png" and "Icondatabase_storage.png".
            ''' </summary>
            About
            Accept
            Accept_48x48
            ArrowLeft_32
            Back
            Back_48x48
            Box
            BRIGHT_Framework
            BRIGHT_Net
            bright_net_shadow_completo_128
            Cancel
            Cancel_16xLG
            Clear
            Computers
            Created
            Cross_48x48
            Customer_Card
            database_storage
            DeleteSingle_32
            Delete_48x48
            Dialog
            door_open_in
            EditSingle_32
            Edit_2
            ''' <summary>
            ''' The brackets are needed because Exit is a Visual Basic keyword. The member is still
            ''' named Exit and maps to "IconExit.png".
            ''' </summary>
            [Exit]
            FolderBlue_24x24
            GarbageSingle_32
            Left
            Left_Blue_32x32
            Logo
            ''' <summary>
            ''' LOGO_BRIGHT and LOGOBRIGHT are separate members with separate files:
            ''' "IconLOGO_BRIGHT.png" and "LogoBright.png".
            ''' </summary>
            LOGO_BRIGHT
            nBack
            nCancel
            nSend
            pencil
            Pencil_48x48
            Power
            Refresh
            RefreshSingle_32
            Remove
            Save
            SaveHS
            SaveSingle_32
            Session
            StepBack_16xLG
            St_16x
        End Enum

#End Region

#Region "Private Properties"

        ''' <summary>
        ''' Values are file names only. mGet adds the "BRIGHT_Framework." prefix to form the
        ''' manifest resource name.
        ''' </summary>
        Private Shared _imagePath As IDictionary(Of EImages, String)

#End Region

#Region "Constructor"

        ''' <summary>
        ''' The shared constructor runs before the first member access, so mGet never sees an empty
        ''' map.
        ''' </summary>
        Shared Sub New()
            ' If mInitImages throws, for example on a duplicate key, type initialization fails.
            ' Every later access to Images then throws TypeInitializationException instead of
            ' retrying.
            mInitImages()
        End Sub

#End Region

#Region "Public Methods"

        ''' <summary>
        ''' Returns a new Bitmap on each call, and the caller disposes it. Returns Nothing for
        ''' NOTSET or when no resource of that name is embedded.
        ''' </summary>
        Public Shared Function mGet(iImage As Images.EImages) As Bitmap
            ' Stays Nothing on both early-out paths: NOTSET, and a resource name that is not
            ' embedded.
            Dim result As Bitmap = Nothing

            ' This check must come before the lookup because NOTSET is never added to the map, and
            ' Item would throw KeyNotFoundException for it.
            If iImage <> EImages.NOTSET Then
                ' Item throws for any value without an entry. That includes an Integer cast to
                ' EImages that lies outside the declared members, not only unmapped members.
                Dim image As String = _imagePath.Item(iImage)
                ' The name must match the embedded resource exactly. A renamed file gives Nothing
                ' here, not an error.
                Dim img = GetType(Images).Assembly.GetManifestResourceStream("BRIGHT_Framework." + image)
                ' GetManifestResourceStream returns Nothing when no resource has that name, which
                ' is the case that leaves result as Nothing.
                If Not img Is Nothing Then
                    ' The stream is left open because a Bitmap built from a stream needs that
                    ' stream for its whole lifetime.
                    result = New Bitmap(img)
                End If
            End If

            ' Each non-Nothing result is a separate Bitmap over its own resource stream, so
            ' callers never share one instance.
            Return result
        End Function

        ''' <summary>
        ''' Shrinks the image to fit within iMaxWidth by iMaxHeight, keeping the aspect ratio, and
        ''' never enlarges it. For 100x400 into 64x64: the width step gives 64x256, then the height
        ''' step gives 16x64.
        ''' </summary>
        Public Shared Function mGet(iImage As Images.EImages, iMaxWidth As Integer, iMaxHeight As Integer) As Bitmap
            ' Goes through the single-argument overload, so NOTSET or a missing resource gives
            ' Nothing, and an unmapped value throws, before any scaling is tried.
            Dim result = mGet(iImage)
            If Not result Is Nothing Then
                ' Local copies that the two steps below change in sequence. The second step works
                ' on the output of the first.
                Dim width = result.Width
                Dim height = result.Height

                ' The products are Decimal and are rounded when stored back into the Integer width
                ' and height. A very flat or narrow image can round one side to 0, and New Bitmap
                ' then throws ArgumentException.
                Dim ratio As Decimal = 0

                ' The width step runs first and scales the height by the same ratio. For 150x100
                ' into 64x64: ratio = 64/150 ≈ 0.4267, width becomes 64, height 42.67 is stored as
                ' 43, and the height step is then skipped, giving 64x43.
                If width > iMaxWidth Then
                    ' In Visual Basic, / on two Integers produces a Double, so the ratio is
                    ' fractional and is then stored as Decimal. Integer division would give 0
                    ' here.
                    ratio = iMaxWidth / width
                    width = iMaxWidth

                    ' Assigning the Decimal product to the Integer height rounds to the nearest
                    ' whole number instead of truncating.
                    height = ratio * height
                End If

                ' This compares the height after any width reduction. Applying both steps in turn
                ' scales by the smaller of the two ratios, so the result fits both limits.
                If height > iMaxHeight Then
                    ' Both maxima must be at least 1. A zero maximum makes this ratio 0 and a side
                    ' of 0, which New Bitmap rejects.
                    ratio = iMaxHeight / height
                    ' This scales the width that may already have been reduced above, so the
                    ' aspect ratio comes from the current pair, not from the original size.
                    width = ratio * width

                    height = iMaxHeight
                End If

                ' The image is always redrawn into a new bitmap, even when no scaling was needed.
                Dim image = New Bitmap(width, height)
                ' Using disposes the Graphics object once drawing ends, including when DrawImage
                ' throws.
                Using grap = Graphics.FromImage(image)
                    ' These three settings trade speed for smoother edges when the image is
                    ' shrunk. They do not affect which size is chosen.
                    grap.SmoothingMode = SmoothingMode.HighQuality
                    grap.InterpolationMode = InterpolationMode.HighQualityBicubic
                    grap.PixelOffsetMode = PixelOffsetMode.HighQuality
                    ' DrawImage stretches the whole source into the target rectangle. Both sides
                    ' were scaled by the same ratio, so the only distortion comes from the
                    ' rounding to whole pixels.
                    grap.DrawImage(result, New Rectangle(0, 0, width, height))
                End Using
                ' The unscaled bitmap is no longer needed once its pixels are copied. The caller
                ' receives only the new bitmap, which it owns and must dispose.
                result.Dispose()
                result = image
            End If

            Return result
        End Function

#End Region

#Region "Private Methods"

        ''' <summary>
        ''' Add throws on a duplicate key, so each EImages value may appear only once.
        ''' </summary>
        Private Shared Sub mInitImages()
            ' Called only from the shared constructor, so the map is built once per application
            ' domain before any mGet call reads it.
            _imagePath = New Dictionary(Of EImages, String)()
            ' This is the only file name without the "Icon" prefix. Every resource name becomes
            ' "BRIGHT_Framework." plus the value given here.
            _imagePath.Add(EImages.LOGOBRIGHT, "LogoBright.png")
            _imagePath.Add(EImages.ADD, "IconAdd.png")
            _imagePath.Add(EImages.ANIMAL, "IconAnimal.png")
            _imagePath.Add(EImages.ARROWDOWN_SIMPLE, "IconArrowDownSimple.png")
            _imagePath.Add(EImages.ARROWENTER_SIMPLE, "IconArrowEnterSimple.png")
            _imagePath.Add(EImages.ARROWLEFT, "IconArrowLeft.png")
            _imagePath.Add(EImages.ARROWLEFT_SIMPLE, "IconArrowLeftSimple.png")
            _imagePath.Add(EImages.ARROWRIGHT, "IconArrowRight.png")
            _imagePath.Add(EImages.ARROWRIGHT_SIMPLE, "IconArrowRightSimple.png")
            _imagePath.Add(EImages.ARROWUP_SIMPLE, "IconArrowUpSimple.png")
            _imagePath.Add(EImages.BARCODE, "IconBarcode.png")
            _imagePath.Add(EImages.CLIENT, "IconClient.png")
            _imagePath.Add(EImages.CHECK, "IconCheck.png")
            _imagePath.Add(EImages.CONNECTION, "IconConnection.png")
            _imagePath.Add(EImages.CROSS, "IconCross.png")
            _imagePath.Add(EImages.DATABASE, "IconDatabase.png")
            _imagePath.Add(EImages.DIAGNOSTIC, "IconDiagnostic.png")
            _imagePath.Add(EImages.DIRECTION_DOWN, "IconDirectionDown.png")
            _imagePath.Add(EImages.DIRECTION_UP, "IconDirectionUp.png")
            _imagePath.Add(EImages.DISK, "IconDisk.png")
            _imagePath.Add(EImages.DOOR, "IconDoor.png")
            _imagePath.Add(EImages.DOOR_WHITE, "IconDoorWhite.png")
            _imagePath.Add(EImages.EDIT, "IconEdit.png")
            _imagePath.Add(EImages.FILE, "IconFile.png")
            _imagePath.Add(EImages.FISNISH, "IconFinish.png")
            _imagePath.Add(EImages.FOLDER, "IconFolder.png")
            _imagePath.Add(EImages.HOME_WHITE, "IconHomeWhite.png")
            _imagePath.Add(EImages.INFORMATION, "IconInformation.png")
            _imagePath.Add(EImages.KEYBOARD, "IconKeyboard.png")
            _imagePath.Add(EImages.KEYBOARDBACKSPACE, "IconKeyboardBackspace.png")
            _imagePath.Add(EImages.KEYBOARDENTER, "IconKeyboardEnter.png")
            _imagePath.Add(EImages.KEYBOARDSHIFT, "IconKeyboardShift.png")
            _imagePath.Add(EImages.LANGUAGE, "IconLanguage.png")
            _imagePath.Add(EImages.LICENSE, "IconLicense.png")
            _imagePath.Add(EImages.LINE, "IconLine.png")
            _imagePath.Add(EImages.LIST, "IconList.png")
            _imagePath.Add(EImages.LOCK, "IconLock.png")
            _imagePath.Add(EImages.MONITOR, "IconMonitor.png")
            _imagePath.Add(EImages.PASSPORT, "IconPassport.png")
            _imagePath.Add(EImages.PRINTER, "IconPrinter.png")
            _imagePath.Add(EImages.RELATIONS, "IconRelations.png")
            _imagePath.Add(EImages.REMOTE, "IconRemote.png")
            _imagePath.Add(EImages.SCALE, "IconScale.png")
            _imagePath.Add(EImages.SERVER, "IconServer.png")
            _imagePath.Add(EImages.SETTINGS, "IconSettings.png")
            _imagePath.Add(EImages.SETTINGS_WHITE, "IconSettingsWhite.png")
            _imagePath.Add(EImages.SHIELDCONFIRMATION, "IconShieldConfirmation.png")
            _imagePath.Add(EImages.SHIELDFAILED, "IconShieldFailed.png")
            _imagePath.Add(EImages.SHIELDINFORMATION, "IconShieldInformation.png")
            _imagePath.Add(EImages.SHIELDOK, "IconShieldOk.png")
            _imagePath.Add(EImages.SHIELDWARNING, "IconShieldWarning.png")
            _imagePath.Add(EImages.SPEAKER, "IconSpeaker.png")
            _imagePath.Add(EImages.START, "IconStart.png")
            _imagePath.Add(EImages.SUPPORT, "IconSupport.png")
            _imagePath.Add(EImages.SYNCHRONIZE, "IconSynchronize.png")
            _imagePath.Add(EImages.TRASH, "IconTrash.png")
            _imagePath.Add(EImages.UPDATE, "IconUpdate.png")
            _imagePath.Add(EImages.LABEL, "IconLabel.png")
            ' The second group of members starts here, in the same order as their declarations in
            ' EImages from About onward.
            _imagePath.Add(EImages.About, "IconAbout.png")
            _imagePath.Add(EImages.Accept, "IconAccept.png")
            _imagePath.Add(EImages.Accept_48x48, "IconAccept_48x48.png")
            _imagePath.Add(EImages.ArrowLeft_32, "IconArrowLeft_32.png")
            _imagePath.Add(EImages.Back, "IconBack.png")
            _imagePath.Add(EImages.Back_48x48, "IconBack_48x48.png")
            _imagePath.Add(EImages.Box, "IconBox.png")
            _imagePath.Add(EImages.BRIGHT_Framework, "IconBRIGHT_Framework.png")
            _imagePath.Add(EImages.BRIGHT_Net, "IconBRIGHT_Net.png")
            _imagePath.Add(EImages.bright_net_shadow_completo_128, "Iconbright_net_shadow_completo_128.png")
            _imagePath.Add(EImages.Cancel, "IconCancel.png")
            _imagePath.Add(EImages.Cancel_16xLG, "IconCancel_16xLG.png")
            _imagePath.Add(EImages.Clear, "IconClear.png")
            _imagePath.Add(EImages.Computers, "IconComputers.png")
            _imagePath.Add(EImages.Created, "IconCreated.png")
            _imagePath.Add(EImages.Cross_48x48, "IconCross_48x48.png")
            _imagePath.Add(EImages.Customer_Card, "IconCustomer_Card.png")
            _imagePath.Add(EImages.database_storage, "Icondatabase_storage.png")
            _imagePath.Add(EImages.DeleteSingle_32, "IconDeleteSingle_32.png")
            _imagePath.Add(EImages.Delete_48x48, "IconDelete_48x48.png")
            _imagePath.Add(EImages.Dialog, "IconDialog.png")
            _imagePath.Add(EImages.door_open_in, "Icondoor_open_in.png")
            _imagePath.Add(EImages.EditSingle_32, "IconEditSingle_32.png")
            _imagePath.Add(EImages.Edit_2, "IconEdit_2.png")
            ' The bracketed form refers to the same Exit member declared in EImages.
            _imagePath.Add(EImages.[Exit], "IconExit.png")
            _imagePath.Add(EImages.FolderBlue_24x24, "IconFolderBlue_24x24.png")
            _imagePath.Add(EImages.GarbageSingle_32, "IconGarbageSingle_32.png")
            _imagePath.Add(EImages.Left, "IconLeft.png")
            _imagePath.Add(EImages.Left_Blue_32x32, "IconLeft_Blue_32x32.png")
            _imagePath.Add(EImages.Logo, "IconLogo.png")
            _imagePath.Add(EImages.LOGO_BRIGHT, "IconLOGO_BRIGHT.png")
            _imagePath.Add(EImages.nBack, "IconnBack.png")
            _imagePath.Add(EImages.nCancel, "IconnCancel.png")
            _imagePath.Add(EImages.nSend, "IconnSend.png")
            _imagePath.Add(EImages.pencil, "Iconpencil.png")
            _imagePath.Add(EImages.Pencil_48x48, "IconPencil_48x48.png")
            _imagePath.Add(EImages.Power, "IconPower.png")
            _imagePath.Add(EImages.Refresh, "IconRefresh.png")
            _imagePath.Add(EImages.RefreshSingle_32, "IconRefreshSingle_32.png")
            _imagePath.Add(EImages.Remove, "IconRemove.png")
            _imagePath.Add(EImages.Save, "IconSave.png")
            _imagePath.Add(EImages.SaveHS, "IconSaveHS.png")
            _imagePath.Add(EImages.SaveSingle_32, "IconSaveSingle_32.png")
            _imagePath.Add(EImages.Session, "IconSession.png")
            _imagePath.Add(EImages.StepBack_16xLG, "IconStepBack_16xLG.png")
            ' A new EImages member needs a matching Add here. Without one, mGet throws
            ' KeyNotFoundException for it.
            _imagePath.Add(EImages.St_16x, "IconSt_16x.png")
        End Sub

#End Region

    End Class

#End Region

End Namespace
