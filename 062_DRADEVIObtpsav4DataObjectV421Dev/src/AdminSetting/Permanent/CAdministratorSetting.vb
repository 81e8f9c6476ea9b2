' Holds permanent administrator settings in three data classes: operation-level locks, control
' panel options and paper feed tray settings. Each class sets defaults in its constructor. Copy
' builds a new object by copying text fields and calling Copy on nested objects and collections.
' Equals compares field by field and stops at the first difference. COperationLevel keeps each
' lock as text, which XML serialization sees, and adds XmlIgnore Boolean views over that text, so
' callers can work with True and False. Reading most of those Boolean views can rewrite an empty
' lock text to False.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' Summary of COperationLevel.
    ''' <remarks>
    ''' Summary of COperationLevel
    ''' </remarks>
    Public Class COperationLevel

#Region "Private Member"
        ''' <summary>
        ''' Copy replaces this list with the result of the collection's own Copy, and Equals hands
        ''' the comparison to the collection's Equals.
        ''' </summary>
        Private myProtectCopyProgramList As CProtectCopyProgramCollection
        ''' <summary>
        ''' Lock values are kept as text. The Boolean views write True or False through the
        ''' language's implicit conversion and read the text back by converting it to Boolean. For
        ''' those getters to succeed, the stored text must be empty or convertible, such as True,
        ''' False or a number.
        ''' </summary>
        Private myMagnificationLock As String
        Private myOverlayLock As String
        Private myAddressLock As String
        Private myDeleteJobLock As String
        Private myPriorityJobChangeLock As String
        Private myDirectEditAddressLock As String
        ''' <summary>
        ''' myDirectEditAddressLock, myDirectEditAddressLock2 and myFromAddressLock2 have no Boolean
        ''' view. They are reached only through their String properties, and Equals compares them as
        ''' raw text.
        ''' </summary>
        Private myDirectEditAddressLock2 As String
        Private myFromAddressLock As String
        ''' <summary>
        ''' Starts as Registered, for which both IsError and IsEdited return False. Copy carries
        ''' this flag across, but Equals does not compare it.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.Registered
        Private myFromAddressLock2 As String
        ''' <summary>
        ''' Unlike the other locks, this one is read and written by IsAuthDataRegisterLock as On or
        ''' Off text rather than True or False.
        ''' </summary>
        Private myAuthDataRegisterLock As String
#End Region

#Region "New"
        ''' <summary>
        ''' constractor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Every string starts empty rather than Nothing. Equals depends on this because
            ' several of its comparisons call Equals on Me's string instance, which needs a
            ' non-Nothing value.
            myProtectCopyProgramList = New CProtectCopyProgramCollection()
            myMagnificationLock = ""
            myOverlayLock = ""
            myAddressLock = ""
            myDeleteJobLock = ""
            myPriorityJobChangeLock = ""
            myDirectEditAddressLock = ""
            myDirectEditAddressLock2 = ""
            myFromAddressLock = ""
            myFromAddressLock2 = ""
            myAuthDataRegisterLock = ""

        End Sub

#End Region

#Region "Enum"
        ''' <summary>
        ''' Text constants for lock values. Within this class, only FUNC_COMMON_ON and
        ''' FUNC_COMMON_OFF are read, by IsAuthDataRegisterLock.
        ''' </summary>
        Public Const FUNC_COMMON_ON As String = "On"
        Public Const FUNC_COMMON_OFF As String = "Off"
        ''' <summary>
        ''' AddressLock is compared in Equals as exact, case-sensitive text, so different texts such
        ''' as these never count as equal.
        ''' </summary>
        Public Const AddressLock_Allow As String = "Allow"
        Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"
        Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"
        Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"
        Public Const DirectEditAddressLock_On As String = "On"
        Public Const DirectEditAddressLock_Off As String = "Off"
#End Region

#Region "Public Method"

        ''' <summary>
        ''' Builds a new object and copies every field through the raw String properties. No Boolean
        ''' conversion happens, so empty texts stay empty in the copy and the source is not
        ''' rewritten.
        ''' </summary>
        Public Function Copy() As COperationLevel
            Dim retObj As COperationLevel = Nothing

            Dim targetObj As New COperationLevel

            With targetObj
                .EditFlag = EditFlag
                ' The copy gets the result of the list's own Copy rather than the same reference,
                ' so later changes to this property on one object do not swap the other's list.
                .ProtectCopyProgramList = ProtectCopyProgramList.Copy()
                .MagnificationLock = MagnificationLock
                .OverlayLock = OverlayLock
                .AddressLock = AddressLock
                .DeleteJobLock = DeleteJobLock
                .PriorityJobChangeLock = PriorityJobChangeLock
                .DirectEditAddressLock = DirectEditAddressLock
                .DirectEditAddressLock2 = DirectEditAddressLock2
                .FromAddressLock = FromAddressLock
                .FromAddressLock2 = FromAddressLock2
                .AuthDataRegisterLock = AuthDataRegisterLock
            End With

            retObj = targetObj
            Return retObj
        End Function

        ''' <summary>
        ''' compare two value
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>
        ''' True : equals
        ''' False : not equals
        ''' </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COperationLevel) As Boolean

            ' Checks in a fixed order and returns False at the first mismatch. Most locks are
            ' compared through their Boolean views, so empty and False count as equal. For
            ' example, MagnificationLock "" against "False" gives False on both sides and passes.
            ' As a side effect, those getters write False into any empty lock on both objects.
            ' objInfo must not be Nothing.
            If Me.ProtectCopyProgramList.Equals(objInfo.ProtectCopyProgramList) = False Then Return False
            If Me.IsMagnificationLock.Equals(objInfo.IsMagnificationLock) = False Then Return False
            If Me.IsOverlayLock.Equals(objInfo.IsOverlayLock) = False Then Return False
            ' The shared String.Equals treats two Nothing values as equal. The instance calls on
            ' the lines below instead need Me's text to be non-Nothing, or they throw
            ' NullReferenceException.
            If String.Equals(Me.AddressLock, objInfo.AddressLock) = False Then Return False
            If Me.IsDeleteJobLock.Equals(objInfo.IsDeleteJobLock) = False Then Return False
            If Me.IsPriorityJobChangeLock.Equals(objInfo.IsPriorityJobChangeLock) = False Then Return False
            ' Raw text comparison, so "" and "Off" differ here even though both may mean the same
            ' setting to a caller.
            If Me.DirectEditAddressLock.Equals(objInfo.DirectEditAddressLock) = False Then Return False
            If Me.DirectEditAddressLock2.Equals(objInfo.DirectEditAddressLock2) = False Then Return False
            If Me.IsFromAddressLock.Equals(objInfo.IsFromAddressLock) = False Then Return False
            If Me.FromAddressLock2.Equals(objInfo.FromAddressLock2) = False Then Return False
            If Me.IsAuthDataRegisterLock.Equals(objInfo.IsAuthDataRegisterLock) = False Then Return False

            Return True
        End Function

#End Region

#Region "Public Property"
        ''' <summary>
        ''' Priority job's Lock
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPriorityJobChangeLock() As Boolean
            Get
                ' Empty or Nothing text is first replaced by False, which is stored as the text
                ' False, and then converted to Boolean. After this read on a fresh object,
                ' PriorityJobChangeLock returns "False" rather than "".
                If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                    myPriorityJobChangeLock = False
                End If
                Return myPriorityJobChangeLock
            End Get
            Set(ByVal Value As Boolean)
                ' Stores the Boolean as the text True or False.
                myPriorityJobChangeLock = Value
            End Set
        End Property

        ''' <summary>
        ''' Inverse view over the same field as IsPriorityJobChangeLock. A stored True reads as
        ''' permission False, and setting permission True stores the text False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPriorityJobChangeLock_Permission() As Boolean
            Get
                If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                    myPriorityJobChangeLock = False
                End If
                Return Not myPriorityJobChangeLock
            End Get
            Set(ByVal Value As Boolean)
                myPriorityJobChangeLock = Not Value
            End Set
        End Property
        ''' <summary>
        ''' Delete Job's Lock
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDeleteJobLock() As Boolean
            Get
                ' Same empty-to-False rewrite as the other Boolean views, so reading this changes
                ' DeleteJobLock from "" to "False".
                If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                    myDeleteJobLock = False
                End If
                Return myDeleteJobLock
            End Get
            Set(ByVal Value As Boolean)
                myDeleteJobLock = Value
            End Set
        End Property

        ''' <summary>
        ''' Negated view of the delete-job lock. Assigning it writes the opposite Boolean into the
        ''' shared field.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDeleteJobLock_Permission() As Boolean
            Get
                If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                    myDeleteJobLock = False
                End If
                Return Not myDeleteJobLock
            End Get
            Set(ByVal Value As Boolean)
                myDeleteJobLock = Not Value
            End Set
        End Property

        ''' <summary>
        ''' Address Book's Lock
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAddressLock() As Boolean
            Get
                ' Needs AddressLock to be empty or convertible to Boolean, since other text makes
                ' the conversion throw. Equals avoids this view and compares AddressLock as raw
                ' text.
                If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                    myAddressLock = False
                End If
                Return myAddressLock
            End Get
            Set(ByVal Value As Boolean)
                myAddressLock = Value
            End Set
        End Property

        ''' <summary>
        ''' Negated view of the address lock, with the same conversion requirement as IsAddressLock.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAddressLock_Permission() As Boolean
            Get
                If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                    myAddressLock = False
                End If
                Return Not myAddressLock
            End Get
            Set(ByVal Value As Boolean)
                myAddressLock = Not Value
            End Set
        End Property

        ''' <summary>
        ''' Copy Magnification's Lock
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMagnificationLock() As Boolean
            Get
                ' Empty text becomes False before conversion. Equals reads this view on both
                ' objects, so comparing rewrites empty magnification locks.
                If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                    myMagnificationLock = False
                End If
                Return myMagnificationLock
            End Get
            Set(ByVal Value As Boolean)
                myMagnificationLock = Value
            End Set
        End Property

        ''' <summary>
        ''' Negated view. Setting permission False stores the text True in the magnification lock.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMagnificationLock_Permission() As Boolean
            Get
                If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                    myMagnificationLock = False
                End If
                Return Not myMagnificationLock
            End Get
            Set(ByVal Value As Boolean)
                myMagnificationLock = Not Value
            End Set
        End Property

        ''' <summary>
        ''' Fax's Sender Address
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFromAddressLock() As Boolean
            Get
                ' Converts FromAddressLock text to Boolean after rewriting empty text to False.
                ' FromAddressLock2 has no such view.
                If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                    myFromAddressLock = False
                End If
                Return myFromAddressLock
            End Get
            Set(ByVal Value As Boolean)
                myFromAddressLock = Value
            End Set
        End Property

        ''' <summary>
        ''' Negated view over the same from-address field. A lock of False reads as permission True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFromAddressLock_Permission() As Boolean
            Get
                If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                    myFromAddressLock = False
                End If
                Return Not myFromAddressLock
            End Get
            Set(ByVal Value As Boolean)
                myFromAddressLock = Not Value
            End Set
        End Property

        ''' <summary>
        ''' Copuy Overlay's Lock
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsOverlayLock() As Boolean
            Get
                ' Empty overlay text is stored as False before the Boolean conversion.
                If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                    myOverlayLock = False
                End If
                Return myOverlayLock
            End Get
            Set(ByVal Value As Boolean)
                myOverlayLock = Value
            End Set
        End Property

        ''' <summary>
        ''' Negated overlay view, sharing its field with IsOverlayLock and OverlayLock.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsOverlayLock_Permission() As Boolean
            Get
                If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                    myOverlayLock = False
                End If
                Return Not myOverlayLock
            End Get
            Set(ByVal Value As Boolean)
                myOverlayLock = Not Value
            End Set
        End Property

        ''' <summary>
        ''' Edited Infomation
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EditFlag() As EEditFlag
            Get
                ' XmlIgnore keeps this flag out of serialized output, so a deserialized object
                ' starts with the constructor's Registered value.
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' on error
        ''' </summary>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' True only for OnError and OnErrorDuplicate. Every other flag, including Modified,
            ' gives False.
            Select Case (myEditFlag)
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' on edited
        ''' </summary>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean

            ' True only when the flag is Modified. Error states count as not edited.
            Select Case (myEditFlag)
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' User Setting Change Allow/Prohibit
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAuthDataRegisterLock() As Boolean
            Get
                ' Only the exact text On, compared case-sensitively, gives True. Empty, Nothing,
                ' Off or any other text gives False. Unlike the other Boolean views, nothing is
                ' written back to the field.
                If myAuthDataRegisterLock = Nothing OrElse myAuthDataRegisterLock.Length = 0 Then
                    Return False
                ElseIf myAuthDataRegisterLock.Equals(COperationLevel.FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes On or Off, never True or False, so this lock's text differs in format
                ' from the other locks.
                If Value = True Then myAuthDataRegisterLock = COperationLevel.FUNC_COMMON_ON Else myAuthDataRegisterLock = COperationLevel.FUNC_COMMON_OFF
            End Set
        End Property

        ''' <summary>
        ''' The setter accepts Nothing, but Copy and Equals call members on this list, so it has to
        ''' stay assigned for them to work.
        ''' </summary>
        Public Property ProtectCopyProgramList() As CProtectCopyProgramCollection
            Get
                Return myProtectCopyProgramList
            End Get
            Set(ByVal Value As CProtectCopyProgramCollection)
                myProtectCopyProgramList = Value
            End Set
        End Property

        ''' <summary>
        ''' Raw lock text that XML serialization reads and writes. It may hold "", True, False or
        ''' any text assigned here.
        ''' </summary>
        Public Property MagnificationLock() As String
            Get
                Return myMagnificationLock
            End Get
            Set(ByVal Value As String)
                myMagnificationLock = Value
            End Set
        End Property

        Public Property OverlayLock() As String
            Get
                Return myOverlayLock
            End Get
            Set(ByVal Value As String)
                myOverlayLock = Value
            End Set
        End Property


        ''' <summary>
        ''' Raw address lock text. Equals compares it exactly, and IsAddressLock can read it only
        ''' when it is convertible to Boolean.
        ''' </summary>
        Public Property AddressLock() As String
            Get
                Return myAddressLock
            End Get
            Set(ByVal Value As String)
                myAddressLock = Value
            End Set
        End Property

        Public Property DeleteJobLock() As String
            Get
                Return myDeleteJobLock
            End Get
            Set(ByVal Value As String)
                myDeleteJobLock = Value
            End Set
        End Property

        Public Property PriorityJobChangeLock() As String
            Get
                Return myPriorityJobChangeLock
            End Get
            Set(ByVal Value As String)
                myPriorityJobChangeLock = Value
            End Set
        End Property


        ''' <summary>
        ''' Raw text only. Equals calls Equals on Me's value, so it must not be set to Nothing
        ''' before comparing.
        ''' </summary>
        Public Property DirectEditAddressLock() As String
            Get
                Return myDirectEditAddressLock
            End Get
            Set(ByVal Value As String)
                myDirectEditAddressLock = Value
            End Set
        End Property

        Public Property DirectEditAddressLock2() As String
            Get
                Return myDirectEditAddressLock2
            End Get
            Set(ByVal Value As String)
                myDirectEditAddressLock2 = Value
            End Set
        End Property

        Public Property FromAddressLock() As String
            Get
                Return myFromAddressLock
            End Get
            Set(ByVal Value As String)
                myFromAddressLock = Value
            End Set
        End Property

        ''' <summary>
        ''' Raw text only, with no Boolean view. Equals compares it with an instance call, so it
        ''' must be non-Nothing on Me.
        ''' </summary>
        Public Property FromAddressLock2() As String
            Get
                Return myFromAddressLock2
            End Get
            Set(ByVal Value As String)
                myFromAddressLock2 = Value
            End Set
        End Property

        ''' <summary>
        ''' Raw text behind IsAuthDataRegisterLock, expected as On or Off for the Boolean view to
        ''' read True correctly.
        ''' </summary>
        Public Property AuthDataRegisterLock() As String
            Get
                Return myAuthDataRegisterLock
            End Get
            Set(ByVal Value As String)
                myAuthDataRegisterLock = Value
            End Set
        End Property
#End Region

    End Class
    ''' <summary>
    ''' Control panel settings made of nested reset, mode and display objects plus plain text
    ''' options. The constructor gives every field a non-Nothing default, which Copy and Equals rely
    ''' on because they call members on each field.
    ''' </summary>
    Public Class CPanel
#Region "Private Member"
        Private mySystemAutoReset As CSystemAutoReset
        Private myAutoReset As CAutoReset
        Private myAdfReset As String

        Private myNextJobReset As CNextJobReset
        Private myAutoClearByUser As String


        Private myInitialMode As CInitialMode
        Private myScanDisplay As CScanDisplay
        Private myFaxDisplay As CFaxDisplay
        Private myJobDisplay As String
        Private myCopyDisplay As String
        Private myLanguage As String
        Private myUnit As String
        Private myDisplayJamCode As String

#End Region

#Region "Public Property"
        Public Property SystemAutoReset() As CSystemAutoReset
            Get
                Return mySystemAutoReset
            End Get
            Set(ByVal Value As CSystemAutoReset)
                mySystemAutoReset = Value
            End Set
        End Property

        Public Property AutoReset() As CAutoReset
            Get
                Return myAutoReset
            End Get
            Set(ByVal Value As CAutoReset)
                myAutoReset = Value
            End Set
        End Property

        Public Property AdfReset() As String
            Get
                Return myAdfReset
            End Get
            Set(ByVal Value As String)
                myAdfReset = Value
            End Set
        End Property

        Public Property NextJobReset() As CNextJobReset
            Get
                Return myNextJobReset
            End Get
            Set(ByVal Value As CNextJobReset)
                myNextJobReset = Value
            End Set
        End Property

        Public Property AutoClearByUser() As String
            Get
                Return myAutoClearByUser
            End Get
            Set(ByVal Value As String)
                myAutoClearByUser = Value
            End Set
        End Property

        Public Property InitialMode() As CInitialMode
            Get
                Return myInitialMode
            End Get
            Set(ByVal Value As CInitialMode)
                myInitialMode = Value
            End Set
        End Property

        Public Property ScanDisplay() As CScanDisplay
            Get
                Return myScanDisplay
            End Get
            Set(ByVal Value As CScanDisplay)
                myScanDisplay = Value
            End Set
        End Property

        Public Property FaxDisplay() As CFaxDisplay
            Get
                Return myFaxDisplay
            End Get
            Set(ByVal Value As CFaxDisplay)
                myFaxDisplay = Value
            End Set
        End Property

        Public Property JobDisplay() As String
            Get
                Return myJobDisplay
            End Get
            Set(ByVal Value As String)
                myJobDisplay = Value
            End Set
        End Property

        Public Property CopyDisplay() As String
            Get
                Return myCopyDisplay
            End Get
            Set(ByVal Value As String)
                myCopyDisplay = Value
            End Set
        End Property

        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        Public Property Unit() As String
            Get
                Return myUnit
            End Get
            Set(ByVal Value As String)
                myUnit = Value
            End Set
        End Property

        Public Property DisplayJamCode() As String
            Get
                Return myDisplayJamCode
            End Get
            Set(ByVal Value As String)
                myDisplayJamCode = Value
            End Set
        End Property
#End Region

#Region "Enum"
        ''' <summary>
        ''' Text constants. COMMON_OFF is the constructor's default for DisplayJamCode.
        ''' </summary>
        Public Const Unit_Metric As String = "Metric"
        Public Const Unit_Inch As String = "Inch"
        Public Const Unit_InchFraction As String = "InchFraction"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "New"

        ''' <summary>
        ''' Nested objects are created fresh and text fields start empty.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            mySystemAutoReset = New CSystemAutoReset()
            myAutoReset = New CAutoReset()
            myAdfReset = ""

            myNextJobReset = New CNextJobReset()
            myAutoClearByUser = ""

            myInitialMode = New CInitialMode
            myScanDisplay = New CScanDisplay
            myFaxDisplay = New CFaxDisplay
            myJobDisplay = ""
            myCopyDisplay = ""
            myLanguage = ""
            myUnit = ""
            ' DisplayJamCode is the only text field with a non-empty default, Off.
            myDisplayJamCode = COMMON_OFF
        End Sub

#End Region

#Region "Public Method"

        ''' <summary>
        ''' Nested objects are replaced by their own Copy results. Text fields are assigned
        ''' directly, which is enough because .NET strings cannot be changed in place.
        ''' </summary>
        Public Function Copy() As CPanel
            Dim retObj As CPanel = Nothing

            Dim targetObj As New CPanel
            With targetObj
                .SystemAutoReset = SystemAutoReset.Copy
                .AutoReset = AutoReset.Copy
                .AdfReset = AdfReset

                .NextJobReset = NextJobReset.Copy
                .AutoClearByUser = AutoClearByUser

                .InitialMode = InitialMode.Copy
                .ScanDisplay = ScanDisplay.Copy
                .FaxDisplay = FaxDisplay.Copy
                .JobDisplay = JobDisplay
                .CopyDisplay = CopyDisplay
                .Language = Language
                .Unit = Unit
                .DisplayJamCode = DisplayJamCode
            End With

            retObj = targetObj
            Return retObj
        End Function

        ''' <summary>
        ''' compare two value
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>
        ''' True : equals
        ''' False : not equals
        ''' </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPanel) As Boolean
            ' Compares the nested objects through their Equals and the texts exactly, returning
            ' False at the first mismatch. The text comparisons call Equals on Me's value, so each
            ' must be non-Nothing, and objInfo must not be Nothing.
            If Me.SystemAutoReset.Equals(objInfo.SystemAutoReset) = False Then Return False
            If Me.AutoReset.Equals(objInfo.AutoReset) = False Then Return False
            If Me.AdfReset.Equals(objInfo.AdfReset) = False Then Return False
            If Me.NextJobReset.Equals(objInfo.NextJobReset) = False Then Return False
            If Me.AutoClearByUser.Equals(objInfo.AutoClearByUser) = False Then Return False
            If Me.InitialMode.Equals(objInfo.InitialMode) = False Then Return False
            If Me.ScanDisplay.Equals(objInfo.ScanDisplay) = False Then Return False
            If Me.FaxDisplay.Equals(objInfo.FaxDisplay) = False Then Return False
            If Me.JobDisplay.Equals(objInfo.JobDisplay) = False Then Return False
            If Me.CopyDisplay.Equals(objInfo.CopyDisplay) = False Then Return False
            If Me.Language.Equals(objInfo.Language) = False Then Return False
            If Me.Unit.Equals(objInfo.Unit) = False Then Return False
            If Me.DisplayJamCode.Equals(objInfo.DisplayJamCode) = False Then Return False

            Return True
        End Function

#End Region

    End Class
    ''' <summary>
    ''' Paper feed tray settings, wrapping a single tray setting collection that Copy duplicates and
    ''' Equals compares.
    ''' </summary>
    Public Class CPaperFeedTray
#Region "Private Member"

        Private myTraySettingList As CTraySettingCollection

#End Region

#Region "New"

        Public Sub New()
            MyBase.New()
            ' Starts with an empty collection object rather than Nothing, so Copy and Equals can
            ' call into it right away.
            myTraySettingList = New CTraySettingCollection()
        End Sub

#End Region

#Region "Public Method"

        ''' <summary>
        ''' The copy receives the collection's own Copy result instead of sharing the same
        ''' collection reference.
        ''' </summary>
        Public Function Copy() As CPaperFeedTray
            Dim retObj As CPaperFeedTray = Nothing

            Dim targetObj As New CPaperFeedTray

            With targetObj
                .TraySettingList = TraySettingList.Copy()
            End With

            retObj = targetObj
            Return retObj
        End Function

        ''' <summary>
        ''' compare two value
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>
        ''' True : equals
        ''' False : not equals
        ''' </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean

            ' The whole result depends on the collection's Equals. objInfo and its list must not
            ' be Nothing for this call to work.
            If Me.TraySettingList.Equals(objInfo.TraySettingList) = False Then Return False

            Return True
        End Function

#End Region

#Region "Public Property"

        ''' <summary>
        ''' Replacing the list here swaps the entire collection. Assigning Nothing would make later
        ''' Copy and Equals calls fail.
        ''' </summary>
        Public Property TraySettingList() As CTraySettingCollection
            Get
                Return myTraySettingList
            End Get
            Set(ByVal Value As CTraySettingCollection)
                myTraySettingList = Value
            End Set
        End Property

#End Region

    End Class
End Namespace
