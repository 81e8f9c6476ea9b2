' Holds permanent admin parameters as mutable objects: a network-fax pair of report and setting,
' an OpenAPI app setting with app and group lists, and an operation-level set of lock switches.
' Each class fills its children in its constructor and offers Copy and an Equals overload. Copy
' builds a fresh instance and swaps in each child's own Copy result. Equals compares child by
' child and returns False at the first difference. COperationLevel stores every lock as text and
' adds XmlIgnore Boolean views over that text, so XML serialization sees only the strings while
' callers may work with Booleans. Several of those Boolean getters rewrite an empty field when
' read, so even reading or comparing can change stored values.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

#Region "CNetworkFaxPermanentInf"
    ''' <summary>
    ''' Pairs the network-fax report with the network-fax setting. Both are created up front, so
    ''' Copy and Equals can call into them directly.
    ''' </summary>
    Public Class CNetworkFaxPermanentInf

        '*** PARAMETERS ***
        Private myReport As CNetworkFaxReport
        Private myNetworkFaxSetting As CNetworkFaxSetting

        '*** PROPERTYS ***
        Public Property Report() As CNetworkFaxReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As CNetworkFaxReport)
                myReport = Value
            End Set
        End Property
        Public Property NetworkFaxSetting() As CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal Value As CNetworkFaxSetting)
                myNetworkFaxSetting = Value
            End Set
        End Property

        '*** CONSTRUCTOR ***
        Public Sub New()
            ' Copy and Equals call members of both children, so they rely on neither child having
            ' been set to Nothing through the setters.
            myReport = New CNetworkFaxReport()
            myNetworkFaxSetting = New CNetworkFaxSetting()
        End Sub

        Public Function Copy() As CNetworkFaxPermanentInf
            ' The constructor's fresh children are replaced at once by the Copy results below, so
            ' nothing from the default construction survives in the result.
            Dim objCopy As New CNetworkFaxPermanentInf()
            With objCopy
                ' Assigns each child's Copy result rather than the child reference itself, so the
                ' copy does not hold this instance's child objects.
                .Report = Me.Report.Copy()
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy()
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Declared Overloads, not Overrides, so it only binds when the argument's static type is
        ''' CNetworkFaxPermanentInf. A call through Object still uses Object.Equals reference
        ''' equality. Each child decides its own equality.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean
            With objInfo
                ' Report is checked before NetworkFaxSetting. The first mismatch returns False
                ' without comparing the rest.
                If Not Me.Report.Equals(.Report) Then
                    Return False
                End If
                If Not Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
#End Region

#Region "COpenapiAppSetting"
    ''' <summary>
    ''' Groups the OpenAPI app list with the app group list.
    ''' </summary>
    Public Class COpenapiAppSetting

        '*** PARAMETERS ***
        Private myOpenapiAppList As COpenapiAppList
        Private myOpenapiAppGroupList As COpenapiAppGroupList

        '*** PROPERTYS ***
        Public Property OpenapiAppList() As COpenapiAppList
            Get
                Return myOpenapiAppList
            End Get
            Set(ByVal Value As COpenapiAppList)
                myOpenapiAppList = Value
            End Set
        End Property
        Public Property OpenapiAppGroupList() As COpenapiAppGroupList
            Get
                Return myOpenapiAppGroupList
            End Get
            Set(ByVal Value As COpenapiAppGroupList)
                myOpenapiAppGroupList = Value
            End Set
        End Property

        '*** CONSTRUCTOR ***
        Public Sub New()
            myOpenapiAppList = New COpenapiAppList()
            ' Seeds the list with one default COpenapiApp, so a newly built setting never starts
            ' with an empty app list. The group list, by contrast, starts empty.
            Dim objApp As New COpenapiApp()
            myOpenapiAppList.Add(objApp)
            myOpenapiAppGroupList = New COpenapiAppGroupList()
        End Sub

        Public Function Copy() As COpenapiAppSetting
            Dim objCopy As New COpenapiAppSetting()
            With objCopy
                ' Replaces the seeded one-entry list with a copy of this instance's list, so the
                ' copy's app list has exactly the source's entries and not an extra default app.
                .OpenapiAppList = Me.OpenapiAppList.Copy()
                .OpenapiAppGroupList = Me.OpenapiAppGroupList.Copy()
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Typed overload like the one on CNetworkFaxPermanentInf. It compares the app list first
        ''' and then the group list, using each list's own Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenapiAppSetting) As Boolean
            With objInfo
                If Not Me.OpenapiAppList.Equals(.OpenapiAppList) Then
                    Return False
                End If
                If Not Me.OpenapiAppGroupList.Equals(.OpenapiAppGroupList) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
#End Region

#Region "COperationLevel"
    ''' <summary>
    ''' Holds operator lock switches as strings, so their XML form stays text. Most have an
    ''' XmlIgnore Boolean view and an inverted _Permission view over the same field. EditFlag tracks
    ''' edit state and is neither serialized nor compared.
    ''' </summary>
    Public Class COperationLevel

        '*** PARAMETERS ***
        Private myProtectCopyProgramList As CProtectCopyProgramCollection
        ''' <summary>
        ''' Each of these holds the raw serialized text. An empty value means unset until a Boolean
        ''' view normalizes it.
        ''' </summary>
        Private myMagnificationLock As String
        Private myOverlayLock As String
        Private myAddressLock As String
        Private myDeleteJobLock As String
        Private myPriorityJobChangeLock As String
        Private myDirectEditAddressLock As String
        Private myDirectEditAddressLock2 As String
        Private myFromAddressLock As String
        ''' <summary>
        ''' Starts as Registered for every new instance. Copy carries it over, but Equals ignores
        ''' it.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
        Private myFromAddressLock2 As String
        Private myAuthDataRegisterLock As String
        Private myChangeSynchronizedTrack As String
        Private myProgramFunctionByUser As String

        '*** ConstantS ***
        Public Const FUNC_COMMON_ON As String = "On"
        Public Const FUNC_COMMON_OFF As String = "Off"
        ''' <summary>
        ''' These three AddressLock values are text choices rather than True/False.
        ''' IsAddressLockChoice detects them so Equals can compare them as strings.
        ''' </summary>
        Public Const AddressLock_Allow As String = "Allow"
        Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"
        Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"
        ''' <summary>
        ''' DirectEditAddressLock has no Boolean view, and Equals compares it as raw text, so values
        ''' such as these must match character for character.
        ''' </summary>
        Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"
        Public Const DirectEditAddressLock_On As String = "On"
        Public Const DirectEditAddressLock_Off As String = "Off"

        '*** PROPERTYS ***
        Public Property ProtectCopyProgramList() As CProtectCopyProgramCollection
            Get
                Return myProtectCopyProgramList
            End Get
            Set(ByVal Value As CProtectCopyProgramCollection)
                myProtectCopyProgramList = Value
            End Set
        End Property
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
        Public Property ChangeSynchronizedTrack() As String
            Get
                Return myChangeSynchronizedTrack
            End Get
            Set(ByVal Value As String)
                myChangeSynchronizedTrack = Value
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

        '*** CONSTRUCTOR ***
        Public Sub New()
            ' The lock strings start empty. The first read of their Boolean view turns each into
            ' "False", except AuthDataRegisterLock, whose view leaves an empty field as it is.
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
            ' These two use On/Off text instead of True/False. They start as "Off", which matches
            ' what their Boolean getters would write for an empty value.
            myChangeSynchronizedTrack = "Off"
            myProgramFunctionByUser = "Off"
        End Sub

        Public Function Copy() As COperationLevel
            ' The new instance already has constructor defaults, and every field below overwrites
            ' them.
            Dim objCopy As New COperationLevel()
            With objCopy
                ' EditFlag is copied even though Equals does not look at it, so a copy keeps the
                ' source's edit state.
                .EditFlag = Me.EditFlag
                .ProtectCopyProgramList = Me.ProtectCopyProgramList.Copy()
                ' Strings are immutable, so assigning them shares no mutable state between source
                ' and copy.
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
                .ProgramFunctionByUser = Me.ProgramFunctionByUser
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Fields with a Boolean view are compared through that view, so "" and "False" count as
        ''' equal. The remaining fields are compared as raw text. Reading the views may write
        ''' "False" into empty fields on both instances.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COperationLevel) As Boolean
            With objInfo
                If Not Me.ProtectCopyProgramList.Equals(.ProtectCopyProgramList) Then
                    Return False
                End If
                ' Goes through IsMagnificationLock, which normalizes an empty field before parsing
                ' with CBool.
                If Not Me.IsMagnificationLock.Equals(.IsMagnificationLock) Then
                    Return False
                End If
                If Not Me.IsOverlayLock.Equals(.IsOverlayLock) Then
                    Return False
                End If
                ' AddressLock may hold one of the AddressLock_ constants, which compare as text.
                If IsAddressLockChoice(Me.AddressLock) OrElse IsAddressLockChoice(.AddressLock) Then
                    ' Example: "Allow" against "Allow" is equal, while "Allow" against "False" is
                    ' not. When neither side is a choice, such as "" against "False", the Boolean
                    ' views decide, and both give False.
                    If Not String.Equals(Me.AddressLock, .AddressLock) Then
                        Return False
                    End If
                ElseIf Not Me.IsAddressLock.Equals(.IsAddressLock) Then
                    ' Reached only when neither value is an AddressLock_ choice, so IsAddressLock
                    ' only ever parses non-choice text here.
                    Return False
                End If
                If Not Me.IsDeleteJobLock.Equals(.IsDeleteJobLock) Then
                    Return False
                End If
                If Not Me.IsPriorityJobChangeLock.Equals(.IsPriorityJobChangeLock) Then
                    Return False
                End If
                ' Raw comparison, so "" and "Off" differ here, unlike the fields compared through
                ' Boolean views.
                If Not Me.DirectEditAddressLock.Equals(.DirectEditAddressLock) Then
                    Return False
                End If
                If Not Me.DirectEditAddressLock2.Equals(.DirectEditAddressLock2) Then
                    Return False
                End If
                If Not Me.IsFromAddressLock.Equals(.IsFromAddressLock) Then
                    Return False
                End If
                ' FromAddressLock2 has no Boolean view and is compared as raw text, unlike
                ' FromAddressLock just above.
                If Not Me.FromAddressLock2.Equals(.FromAddressLock2) Then
                    Return False
                End If
                ' Compared through the On/Off view, so "", "Off" and any text other than exactly
                ' "On" all count as False and are equal to each other.
                If Not Me.IsAuthDataRegisterLock.Equals(.IsAuthDataRegisterLock) Then
                    Return False
                End If
                ' Compared as raw text, not through IsChangeSynchronizedTrack, so an empty value
                ' does not match "Off".
                If Not Me.ChangeSynchronizedTrack.Equals(.ChangeSynchronizedTrack) Then
                    Return False
                End If
                ' Raw text comparison as well, so the normalization in IsProgramFunctionByUser
                ' does not apply here.
                If Not Me.ProgramFunctionByUser.Equals(.ProgramFunctionByUser) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Exact match against the three AddressLock_ constants. Nothing or empty text matches none
        ''' of them and falls through to the Boolean view in Equals.
        ''' </summary>
        Private Shared Function IsAddressLockChoice(ByVal value As String) As Boolean
            Return value = AddressLock_Allow OrElse value = AddressLock_FixedAdmin OrElse value = AddressLock_PriorityUser
        End Function

        ''' <summary>
        ''' The getter writes "False" into an empty field before parsing it with CBool. The setter
        ''' stores CStr of the Boolean, "True" or "False", so a value set here reads back unchanged.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPriorityJobChangeLock() As Boolean
            Get
                ' VB string equality with Nothing is also True for an empty string, so this test
                ' covers both Nothing and "".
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
        ''' Inverse view of the same field as IsPriorityJobChangeLock. Example: setting this to True
        ''' stores "False", and IsPriorityJobChangeLock then reads False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPriorityJobChangeLock_Permission() As Boolean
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
        ''' Same lazy "False" fill and CBool parse as IsPriorityJobChangeLock, applied to the
        ''' delete-job field.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDeleteJobLock() As Boolean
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
        ''' Inverse of IsDeleteJobLock over the same field. Setting one view changes what the other
        ''' returns.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDeleteJobLock_Permission() As Boolean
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
        ''' Same lazy "False" fill and CBool parse, over the address field. Equals only uses this
        ''' view when neither side holds an AddressLock_ choice.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAddressLock() As Boolean
            Get
                If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                    myAddressLock = CStr(False)
                End If
                Return CBool(myAddressLock)
            End Get
            Set(ByVal Value As Boolean)
                myAddressLock = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Inverse of IsAddressLock. Writing it always stores "True" or "False", which replaces any
        ''' AddressLock_ choice that was stored.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAddressLock_Permission() As Boolean
            Get
                If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                    myAddressLock = CStr(False)
                End If
                Return Not CBool(myAddressLock)
            End Get
            Set(ByVal Value As Boolean)
                myAddressLock = CStr(Not Value)
            End Set
        End Property

        ''' <summary>
        ''' Same lazy "False" fill and CBool parse, over the magnification field.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsMagnificationLock() As Boolean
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
        ''' Inverse of IsMagnificationLock over the same field. Setting True stores "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsMagnificationLock_Permission() As Boolean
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
        ''' Same lazy "False" fill and CBool parse, over the first from-address field.
        ''' FromAddressLock2 has no such view.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFromAddressLock() As Boolean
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
        ''' Inverse of IsFromAddressLock over the same field.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFromAddressLock_Permission() As Boolean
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
        ''' Same lazy "False" fill and CBool parse, over the overlay field.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsOverlayLock() As Boolean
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
        ''' Inverse of IsOverlayLock over the same field.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsOverlayLock_Permission() As Boolean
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
        ''' XmlIgnore keeps the edit state out of serialized output, so a deserialized instance
        ''' starts at the field's Registered default.
        ''' </summary>
        <XmlIgnore()> _
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' OnError and OnErrorDuplicate are the only flags treated as errors. Every other flag
        ''' returns False.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Only Modified counts as edited. Registered and both error flags return False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Unlike the True/False views, this one uses On/Off text and does not write into an empty
        ''' field on read. Only exact "On" is True. Anything else, including "True", reads False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAuthDataRegisterLock() As Boolean
            Get
                If myAuthDataRegisterLock = Nothing OrElse myAuthDataRegisterLock.Length = 0 Then
                    Return False
                End If
                If myAuthDataRegisterLock.Equals("On") Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always stores "On" or "Off", so after any write the field is no
                ' longer empty.
                If Value Then
                    myAuthDataRegisterLock = "On"
                Else
                    myAuthDataRegisterLock = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' On/Off view that also writes "Off" into an empty field when read. Only exact "On" gives
        ''' True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsChangeSynchronizedTrack() As Boolean
            Get
                If String.IsNullOrEmpty(myChangeSynchronizedTrack) Then
                    myChangeSynchronizedTrack = "Off"
                End If
                If myChangeSynchronizedTrack.Equals("On") Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myChangeSynchronizedTrack = "On"
                Else
                    myChangeSynchronizedTrack = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same On/Off handling as IsChangeSynchronizedTrack: empty becomes "Off" on read, and only
        ''' exact "On" gives True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsProgramFunctionByUser() As Boolean
            Get
                If String.IsNullOrEmpty(myProgramFunctionByUser) Then
                    myProgramFunctionByUser = "Off"
                End If
                If myProgramFunctionByUser.Equals("On") Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myProgramFunctionByUser = "On"
                Else
                    myProgramFunctionByUser = "Off"
                End If
            End Set
        End Property
    End Class
#End Region

End Namespace
