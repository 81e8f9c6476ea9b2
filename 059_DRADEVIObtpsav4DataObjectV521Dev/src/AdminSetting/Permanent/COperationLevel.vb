' Holds one device's operation-restriction settings as text values that XML serialization reads
' and writes, plus Boolean views that interpret that text for callers. Each setting lives in a
' String field. The XmlIgnore Boolean properties read it by turning empty text into "False" or
' "Off" and then parsing or matching it, and they write back "True"/"False" or "On"/"Off", so each
' pair of views shares one backing field. Copy builds a new instance member by member, and Equals
' compares some settings through the Boolean views and others as raw text. EditFlag records the
' edit state that IsError and IsEdited report, and it is neither serialized nor compared.
Option Explicit On
Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent
    Public Class COperationLevel

#Region "Field"
        ''' <summary>
        ''' Starts as Registered; IsError and IsEdited read only this field, and XML deserialization
        ''' leaves it at this default because EditFlag is XmlIgnore.
        ''' </summary>
        Private myEditFlag As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
        ''' <summary>
        ''' Created with the instance so Copy and Equals can call the collection's members on a
        ''' fresh object without first assigning it.
        ''' </summary>
        Private myProtectCopyProgramList As New Parameter.CProtectCopyProgramCollection
        ''' <summary>
        ''' The lock fields start empty. The CBool-based Is...Lock getters treat empty as unlocked
        ''' and store "False" here the first time they are read, except AuthDataRegisterLock, whose
        ''' getter leaves the field untouched.
        ''' </summary>
        Private myMagnificationLock As String = ""
        Private myOverlayLock As String = ""
        Private myAddressLock As String = ""
        Private myDeleteJobLock As String = ""
        Private myPriorityJobChangeLock As String = ""
        Private myDirectEditAddressLock As String = ""
        Private myDirectEditAddressLock2 As String = ""  'Direct Edit (FAX Only)
        Private myFromAddressLock As String = ""
        Private myFromAddressLock2 As String = ""        'From Address (FAX)
        Private myAuthDataRegisterLock As String = ""
        ''' <summary>
        ''' These three start as "Off", the same text their Boolean setters write for False, so a
        ''' new instance compares equal under Equals to one whose flags were explicitly set to
        ''' False.
        ''' </summary>
        Private myChangeSynchronizedTrack As String = "Off"
        Private myOriginalSizeAutoDetectByUser As String = "Off"
        Private myProgramFunctionByUser As String = "Off"

        'Common Array/List
        Public Const FUNC_COMMON_ON As String = "On"
        ''' <summary>
        ''' Matching against these constants is ordinal and case-sensitive, so stored text such as
        ''' "on" reads as False.
        ''' </summary>
        Public Const FUNC_COMMON_OFF As String = "Off"

        ''' <summary>
        ''' IsAddressLock reads Allow as False and FixedAdminAddr and PriorityUserAddr as True. The
        ''' DirectEditAddressLock values are only usable through the string properties.
        ''' </summary>
        Public Const AddressLock_Allow As String = "Allow"
        Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"
        Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"
        ''' <summary>
        ''' Equals compares DirectEditAddressLock and DirectEditAddressLock2 as exact text, so any
        ''' of these three values differs from an empty field.
        ''' </summary>
        Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"
        Public Const DirectEditAddressLock_On As String = "On"
        Public Const DirectEditAddressLock_Off As String = "Off"
#End Region

#Region "Property"
        ''' <summary>
        ''' Assigning here replaces the reference; Copy assigns the result of the collection's own
        ''' Copy instead of sharing this reference.
        ''' </summary>
        Public Property ProtectCopyProgramList() As Parameter.CProtectCopyProgramCollection
            Get
                Return myProtectCopyProgramList
            End Get
            Set(ByVal Value As Parameter.CProtectCopyProgramCollection)
                myProtectCopyProgramList = Value
            End Set
        End Property
        ''' <summary>
        ''' XmlSerializer writes and reads these string properties. They accept any text, and the
        ''' Boolean views below interpret it only when read.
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
        Public Property FromAddressLock2() As String
            Get
                Return myFromAddressLock2
            End Get
            Set(ByVal Value As String)
                myFromAddressLock2 = Value
            End Set
        End Property
        Public Property AuthDataRegisterLock() As String
            Get
                Return myAuthDataRegisterLock
            End Get
            Set(ByVal Value As String)
                myAuthDataRegisterLock = Value
            End Set
        End Property
        ''' <summary>
        ''' Equals compares this text exactly, so an empty value differs from "Off" until
        ''' IsChangeSynchronizedTrack has been read and has stored "Off".
        ''' </summary>
        Public Property ChangeSynchronizedTrack() As String
            Get
                Return myChangeSynchronizedTrack
            End Get
            Set(ByVal Value As String)
                myChangeSynchronizedTrack = Value
            End Set
        End Property
        Public Property OriginalSizeAutoDetectByUser() As String
            Get
                Return myOriginalSizeAutoDetectByUser
            End Get
            Set(ByVal Value As String)
                myOriginalSizeAutoDetectByUser = Value
            End Set
        End Property
        Public Property ProgramFunctionByUser() As String
            Get
                Return myProgramFunctionByUser
            End Get
            Set(ByVal Value As String)
                myProgramFunctionByUser = Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Assigns every member through its property, including EditFlag, which Equals ignores. Raw
        ''' text is copied without normalization, so an empty lock stays empty in the copy. Strings
        ''' can be assigned directly because .NET strings are immutable.
        ''' </summary>
        Public Function Copy() As COperationLevel
            Dim objInfo As New COperationLevel
            With objInfo
                .EditFlag = Me.EditFlag
                .ProtectCopyProgramList = Me.ProtectCopyProgramList.Copy()
                .MagnificationLock = Me.MagnificationLock
                .OverlayLock = Me.OverlayLock
                .AddressLock = Me.AddressLock
                .DeleteJobLock = Me.DeleteJobLock
                .PriorityJobChangeLock = Me.PriorityJobChangeLock
                .DirectEditAddressLock = Me.DirectEditAddressLock
                .DirectEditAddressLock2 = Me.DirectEditAddressLock2
                .FromAddressLock = Me.FromAddressLock
                .FromAddressLock2 = Me.FromAddressLock2
                .AuthDataRegisterLock = Me.AuthDataRegisterLock
                .ChangeSynchronizedTrack = Me.ChangeSynchronizedTrack
                .OriginalSizeAutoDetectByUser = Me.OriginalSizeAutoDetectByUser
                .ProgramFunctionByUser = Me.ProgramFunctionByUser
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The method checks settings in a fixed order and returns
        ''' False at the first difference. Magnification, Overlay, DeleteJob, PriorityJobChange,
        ''' FromAddress and AuthDataRegister go through their Boolean views, so "" matches "False"
        ''' ("Off" for AuthDataRegister). Reading those views stores "False" into empty fields of
        ''' both instances. This overloads rather than overrides Object.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As COperationLevel) As Boolean
            With objInfo
                If Not ProtectCopyProgramList.Equals(.ProtectCopyProgramList) Then Return False
                If Not IsMagnificationLock.Equals(.IsMagnificationLock) Then Return False
                If Not IsOverlayLock.Equals(.IsOverlayLock) Then Return False
                ' Compared as text rather than through IsAddressLock, so "FixedAdminAddr" and
                ' "PriorityUserAddr" count as different even though both read as locked.
                If Not String.Equals(AddressLock, .AddressLock) Then Return False
                If Not IsDeleteJobLock.Equals(.IsDeleteJobLock) Then Return False
                If Not IsPriorityJobChangeLock.Equals(.IsPriorityJobChangeLock) Then Return False
                ' The remaining text comparisons are ordinal and case-sensitive, so "Off" and
                ' "off" are treated as different settings.
                If Not DirectEditAddressLock.Equals(.DirectEditAddressLock) Then Return False
                If Not DirectEditAddressLock2.Equals(.DirectEditAddressLock2) Then Return False
                If Not IsFromAddressLock.Equals(.IsFromAddressLock) Then Return False
                If Not FromAddressLock2.Equals(.FromAddressLock2) Then Return False
                If Not IsAuthDataRegisterLock.Equals(.IsAuthDataRegisterLock) Then Return False
                If Not ChangeSynchronizedTrack.Equals(.ChangeSynchronizedTrack) Then Return False
                If Not OriginalSizeAutoDetectByUser.Equals(.OriginalSizeAutoDetectByUser) Then Return False
                If Not ProgramFunctionByUser.Equals(.ProgramFunctionByUser) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Empty text is first written back as "False", which changes what the
        ''' PriorityJobChangeLock string property returns afterwards. The stored text must be
        ''' something CBool accepts, such as "True", "False" or a numeric string like "1".
        ''' </summary>
        <XmlIgnore()> Public Property IsPriorityJobChangeLock() As Boolean
            Get
                If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                    myPriorityJobChangeLock = CStr(False)
                End If
                Return CBool(myPriorityJobChangeLock)
            End Get
            Set(ByVal Value As Boolean)
                myPriorityJobChangeLock = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' The _Permission views invert the lock view over the same field; for example, setting
        ''' permission to True stores "False", and IsPriorityJobChangeLock then reads False.
        ''' </summary>
        <XmlIgnore()> Public Property IsPriorityJobChangeLock_Permission() As Boolean
            Get
                If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                    myPriorityJobChangeLock = CStr(False)
                End If
                Return Not CBool(myPriorityJobChangeLock)
            End Get
            Set(ByVal Value As Boolean)
                myPriorityJobChangeLock = CStr(Not Value)
            End Set
        End Property
        ''' <summary>
        ''' Same empty-to-"False" normalization and CBool parsing as the other lock views, applied
        ''' to the DeleteJobLock text.
        ''' </summary>
        <XmlIgnore()> Public Property IsDeleteJobLock() As Boolean
            Get
                If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                    myDeleteJobLock = CStr(False)
                End If
                Return CBool(myDeleteJobLock)
            End Get
            Set(ByVal Value As Boolean)
                myDeleteJobLock = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Setting permission False stores "True", which Equals then sees through IsDeleteJobLock
        ''' as locked.
        ''' </summary>
        <XmlIgnore()> Public Property IsDeleteJobLock_Permission() As Boolean
            Get
                If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                    myDeleteJobLock = CStr(False)
                End If
                Return Not CBool(myDeleteJobLock)
            End Get
            Set(ByVal Value As Boolean)
                myDeleteJobLock = CStr(Not Value)
            End Set
        End Property
        ''' <summary>
        ''' Checks the named modes before CBool because CBool cannot parse "Allow" or the two
        ''' address-mode values. The setter stores only "True" or "False", so the mode is lost; for
        ''' example, setting True after "PriorityUserAddr" leaves "True", still locked but no longer
        ''' equal under Equals' text comparison.
        ''' </summary>
        <XmlIgnore()> Public Property IsAddressLock() As Boolean
            Get
                ' Empty text becomes "False" here, falls past both named-mode checks and parses to
                ' False.
                If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                    myAddressLock = CStr(False)
                End If
                If myAddressLock.Equals(AddressLock_Allow) Then Return False
                If myAddressLock.Equals(AddressLock_FixedAdmin) OrElse myAddressLock.Equals(AddressLock_PriorityUser) Then Return True
                Return CBool(myAddressLock)
            End Get
            Set(ByVal Value As Boolean)
                myAddressLock = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Delegates to IsAddressLock so the named modes also apply here; for example, "Allow"
        ''' gives True and "FixedAdminAddr" gives False.
        ''' </summary>
        <XmlIgnore()> Public Property IsAddressLock_Permission() As Boolean
            Get
                If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                    myAddressLock = CStr(False)
                End If
                Return Not IsAddressLock
            End Get
            Set(ByVal Value As Boolean)
                myAddressLock = CStr(Not Value)
            End Set
        End Property
        ''' <summary>
        ''' Reading this normalizes an empty MagnificationLock to "False", which Equals relies on to
        ''' treat "" and "False" alike.
        ''' </summary>
        <XmlIgnore()> Public Property IsMagnificationLock() As Boolean
            Get
                If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                    myMagnificationLock = CStr(False)
                End If
                Return CBool(myMagnificationLock)
            End Get
            Set(ByVal Value As Boolean)
                myMagnificationLock = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Inverse view of MagnificationLock; setting True stores "False".
        ''' </summary>
        <XmlIgnore()> Public Property IsMagnificationLock_Permission() As Boolean
            Get
                If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                    myMagnificationLock = CStr(False)
                End If
                Return Not CBool(myMagnificationLock)
            End Get
            Set(ByVal Value As Boolean)
                myMagnificationLock = CStr(Not Value)
            End Set
        End Property
        ''' <summary>
        ''' FromAddressLock goes through CBool, while FromAddressLock2 is compared as text in Equals
        ''' and has no Boolean view.
        ''' </summary>
        <XmlIgnore()> Public Property IsFromAddressLock() As Boolean
            Get
                If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                    myFromAddressLock = CStr(False)
                End If
                Return CBool(myFromAddressLock)
            End Get
            Set(ByVal Value As Boolean)
                myFromAddressLock = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Inverse view of FromAddressLock; setting True stores "False".
        ''' </summary>
        <XmlIgnore()> Public Property IsFromAddressLock_Permission() As Boolean
            Get
                If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                    myFromAddressLock = CStr(False)
                End If
                Return Not CBool(myFromAddressLock)
            End Get
            Set(ByVal Value As Boolean)
                myFromAddressLock = CStr(Not Value)
            End Set
        End Property
        ''' <summary>
        ''' Reading this normalizes an empty OverlayLock to "False" before parsing it with CBool.
        ''' </summary>
        <XmlIgnore()> Public Property IsOverlayLock() As Boolean
            Get
                If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                    myOverlayLock = CStr(False)
                End If
                Return CBool(myOverlayLock)
            End Get
            Set(ByVal Value As Boolean)
                myOverlayLock = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Inverse view of OverlayLock; setting True stores "False".
        ''' </summary>
        <XmlIgnore()> Public Property IsOverlayLock_Permission() As Boolean
            Get
                If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                    myOverlayLock = CStr(False)
                End If
                Return Not CBool(myOverlayLock)
            End Get
            Set(ByVal Value As Boolean)
                myOverlayLock = CStr(Not Value)
            End Set
        End Property
        ''' <summary>
        ''' XmlIgnore keeps the edit state out of the serialized settings; Copy carries it across,
        ''' but Equals does not look at it.
        ''' </summary>
        <XmlIgnore()> Public Property EditFlag() As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' True for both error states, OnError and OnErrorDuplicate; every other flag gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnErrorDuplicate, EEditFlag.OnError
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Only Modified counts as edited; Registered and the error states give False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Unlike the CBool lock views, this reads "On"/"Off" and never writes the field: empty
        ''' text, or any text other than "On" (including "True"), reads False.
        ''' </summary>
        <XmlIgnore()> Public Property IsAuthDataRegisterLock() As Boolean
            Get
                If myAuthDataRegisterLock = Nothing OrElse myAuthDataRegisterLock.Length = 0 Then
                    Return False
                ElseIf myAuthDataRegisterLock.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Setting False stores "Off" rather than clearing the field; Equals still treats
                ' it like "" because it compares through this view.
                If Value Then
                    myAuthDataRegisterLock = FUNC_COMMON_ON
                Else
                    myAuthDataRegisterLock = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Empty text is stored as "Off" on first read, which also changes the raw text that Equals
        ''' compares for this field.
        ''' </summary>
        <XmlIgnore()> Public Property IsChangeSynchronizedTrack() As Boolean
            Get
                If String.IsNullOrEmpty(myChangeSynchronizedTrack) Then
                    myChangeSynchronizedTrack = FUNC_COMMON_OFF
                End If
                If myChangeSynchronizedTrack.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myChangeSynchronizedTrack = FUNC_COMMON_ON
                Else
                    myChangeSynchronizedTrack = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same "On"/"Off" handling as IsChangeSynchronizedTrack: empty becomes "Off", and only the
        ''' exact text "On" reads True.
        ''' </summary>
        <XmlIgnore()> Public Property IsOriginalSizeAutoDetectByUser() As Boolean
            Get
                If String.IsNullOrEmpty(myOriginalSizeAutoDetectByUser) Then
                    myOriginalSizeAutoDetectByUser = FUNC_COMMON_OFF
                End If
                If myOriginalSizeAutoDetectByUser.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myOriginalSizeAutoDetectByUser = FUNC_COMMON_ON
                Else
                    myOriginalSizeAutoDetectByUser = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same "On"/"Off" handling; the setter never leaves the field empty, so values set through
        ''' this view always compare as text in Equals.
        ''' </summary>
        <XmlIgnore()> Public Property IsProgramFunctionByUser() As Boolean
            Get
                If String.IsNullOrEmpty(myProgramFunctionByUser) Then
                    myProgramFunctionByUser = FUNC_COMMON_OFF
                End If
                If myProgramFunctionByUser.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myProgramFunctionByUser = FUNC_COMMON_ON
                Else
                    myProgramFunctionByUser = FUNC_COMMON_OFF
                End If
            End Set
        End Property
#End Region
    End Class
End Namespace
