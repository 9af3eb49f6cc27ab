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
            NOTSET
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
            FISNISH
            FOLDER
            HOME_WHITE
            INFORMATION
            KEYBOARD
            KEYBOARDBACKSPACE
            KEYBOARDENTER
            KEYBOARDSHIFT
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
            mInitImages()
        End Sub

#End Region

#Region "Public Methods"

        ''' <summary>
        ''' Returns a new Bitmap on each call, and the caller disposes it. Returns Nothing for
        ''' NOTSET or when no resource of that name is embedded.
        ''' </summary>
        Public Shared Function mGet(iImage As Images.EImages) As Bitmap
            Dim result As Bitmap = Nothing

            If iImage <> EImages.NOTSET Then
                Dim image As String = _imagePath.Item(iImage)
                ' The name must match the embedded resource exactly. A renamed file gives Nothing
                ' here, not an error.
                Dim img = GetType(Images).Assembly.GetManifestResourceStream("BRIGHT_Framework." + image)
                If Not img Is Nothing Then
                    ' The stream is left open because a Bitmap built from a stream needs that
                    ' stream for its whole lifetime.
                    result = New Bitmap(img)
                End If
            End If

            Return result
        End Function

        ''' <summary>
        ''' Shrinks the image to fit within iMaxWidth by iMaxHeight, keeping the aspect ratio, and
        ''' never enlarges it. For 100x400 into 64x64: the width step gives 64x256, then the height
        ''' step gives 16x64.
        ''' </summary>
        Public Shared Function mGet(iImage As Images.EImages, iMaxWidth As Integer, iMaxHeight As Integer) As Bitmap
            Dim result = mGet(iImage)
            If Not result Is Nothing Then
                Dim width = result.Width
                Dim height = result.Height

                ' The products are Decimal and are rounded when stored back into the Integer width
                ' and height. A very flat or narrow image can round one side to 0, and New Bitmap
                ' then throws ArgumentException.
                Dim ratio As Decimal = 0

                If width > iMaxWidth Then
                    ratio = iMaxWidth / width
                    width = iMaxWidth

                    height = ratio * height
                End If

                If height > iMaxHeight Then
                    ratio = iMaxHeight / height
                    width = ratio * width

                    height = iMaxHeight
                End If

                ' The image is always redrawn into a new bitmap, even when no scaling was needed.
                Dim image = New Bitmap(width, height)
                Using grap = Graphics.FromImage(image)
                    grap.SmoothingMode = SmoothingMode.HighQuality
                    grap.InterpolationMode = InterpolationMode.HighQualityBicubic
                    grap.PixelOffsetMode = PixelOffsetMode.HighQuality
                    grap.DrawImage(result, New Rectangle(0, 0, width, height))
                End Using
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
            _imagePath = New Dictionary(Of EImages, String)()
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
        End Sub

#End Region

    End Class

#End Region

End Namespace
