' Holds the operation-level lock settings as text fields, gives many of them Boolean views that
' read or write that text, and tracks an edit state. Six locks keep "True"/"False" text, written
' by CType of a Boolean. AuthDataRegisterLock, ChangeSynchronizedTrack and ProgramFunctionByUser
' keep "On"/"Off" instead, and AddressLock also accepts the named values below. Most Boolean
' getters write a default into an empty field before converting it, so reading them changes the
' stored text. Equals compares several locks through these views, so different text that converts
' to the same Boolean counts as equal, and Copy builds a new instance through the public setters.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>Class of Operation Level</summary>
    Public Class COperationLevel

        ''' <summary>
        ''' Starts as Registered. Copy carries it over, but Equals does not compare it, and
        ''' XmlIgnore on EditFlag keeps it out of XmlSerializer output.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.Registered
        ''' <summary>
        ''' On/Off text used by IsAuthDataRegisterLock, IsChangeSynchronizedTrack and
        ''' IsProgramFunctionByUser. The matches are case-sensitive, so "on" reads as False.
        ''' </summary>
        Public Const FUNC_COMMON_ON As String = "On"
        Public Const FUNC_COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Named AddressLock values. IsAddressLock reads Allow as unlocked and the other two as
        ''' locked, matching exact case. AddressLockTextEquals compares them ignoring case.
        ''' </summary>
        Public Const AddressLock_Allow As String = "Allow"
        Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"
        Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"

        ''' <summary>
        ''' Named text for DirectEditAddressLock. The class gives that field no Boolean view, and
        ''' Equals compares it as raw, case-sensitive text.
        ''' </summary>
        Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"
        Public Const DirectEditAddressLock_On As String = "On"
        Public Const DirectEditAddressLock_Off As String = "Off"

        ''' <summary>List of protection copy programs</summary>
        Private myProtectCopyProgramList As New CProtectCopyProgramCollection()

        ''' <summary>Property of protection copy programs</summary>
        Public Property ProtectCopyProgramList() As CProtectCopyProgramCollection
            Get
                Return Me.myProtectCopyProgramList
            End Get
            Set(ByVal value As CProtectCopyProgramCollection)
                ' Stores the given collection reference rather than copying it, so the caller and
                ' this instance share the same list afterwards.
                Me.myProtectCopyProgramList = value
            End Set
        End Property

        ''' <summary>
        ''' Empty until set. IsMagnificationLock turns empty into "False" on its first read, and any
        ''' other text must be a form CType can convert to Boolean.
        ''' </summary>
        Private myMagnificationLock As String = ""
        Public Property MagnificationLock() As String
            Get
                Return Me.myMagnificationLock
            End Get
            Set(ByVal value As String)
                Me.myMagnificationLock = value
            End Set
        End Property

        ''' <summary>
        ''' Follows the same True/False text pattern as MagnificationLock, with IsOverlayLock and
        ''' IsOverlayLock_Permission as inverse views.
        ''' </summary>
        Private myOverlayLock As String = ""
        Public Property OverlayLock() As String
            Get
                Return Me.myOverlayLock
            End Get
            Set(ByVal value As String)
                Me.myOverlayLock = value
            End Set
        End Property

        ''' <summary>
        ''' Holds True/False text or one of the AddressLock_ names. Equals compares it through
        ''' AddressLockTextEquals, not through IsAddressLock.
        ''' </summary>
        Private myAddressLock As String = ""
        Public Property AddressLock() As String
            Get
                Return Me.myAddressLock
            End Get
            Set(ByVal value As String)
                Me.myAddressLock = value
            End Set
        End Property

        ''' <summary>
        ''' IsDeleteJobLock and IsDeleteJobLock_Permission both read and write this one field, with
        ''' opposite meaning.
        ''' </summary>
        Private myDeleteJobLock As String = ""
        Public Property DeleteJobLock() As String
            Get
                Return Me.myDeleteJobLock
            End Get
            Set(ByVal value As String)
                Me.myDeleteJobLock = value
            End Set
        End Property

        ''' <summary>
        ''' IsPriorityJobChangeLock and IsPriorityJobChangeLock_Permission share this field in the
        ''' same inverted way.
        ''' </summary>
        Private myPriorityJobChangeLock As String = ""
        Public Property PriorityJobChangeLock() As String
            Get
                Return Me.myPriorityJobChangeLock
            End Get
            Set(ByVal value As String)
                Me.myPriorityJobChangeLock = value
            End Set
        End Property

        Private myDirectEditAddressLock As String = ""
        Public Property DirectEditAddressLock() As String
            Get
                Return Me.myDirectEditAddressLock
            End Get
            Set(ByVal value As String)
                Me.myDirectEditAddressLock = value
            End Set
        End Property

        ''' <summary>
        ''' Has no Boolean view, like DirectEditAddressLock, and Equals compares it as raw text.
        ''' </summary>
        Private myDirectEditAddressLock2 As String = ""
        Public Property DirectEditAddressLock2() As String
            Get
                Return Me.myDirectEditAddressLock2
            End Get
            Set(ByVal value As String)
                Me.myDirectEditAddressLock2 = value
            End Set
        End Property
        ''' <summary>
        ''' Read by Equals through IsFromAddressLock, so "" and "False" count as the same setting.
        ''' </summary>
        Private myFromAddressLock As String = ""
        Public Property FromAddressLock() As String
            Get
                Return Me.myFromAddressLock
            End Get
            Set(ByVal value As String)
                Me.myFromAddressLock = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike FromAddressLock, it has no Boolean view, and Equals compares its raw,
        ''' case-sensitive text.
        ''' </summary>
        Private myFromAddressLock2 As String = ""
        Public Property FromAddressLock2() As String
            Get
                Return Me.myFromAddressLock2
            End Get
            Set(ByVal value As String)
                Me.myFromAddressLock2 = value
            End Set
        End Property
        ''' <summary>
        ''' On/Off text. IsAuthDataRegisterLock reads only exact "On" as True, so "", "Off" and
        ''' "True" all read False and compare equal in Equals.
        ''' </summary>
        Private myAuthDataRegisterLock As String = ""
        Public Property AuthDataRegisterLock() As String
            Get
                Return Me.myAuthDataRegisterLock
            End Get
            Set(ByVal value As String)
                Me.myAuthDataRegisterLock = value
            End Set
        End Property
        ''' <summary>
        ''' Starts as "Off". Equals compares this raw text, so "" and "Off" differ there, even
        ''' though IsChangeSynchronizedTrack reads both as False.
        ''' </summary>
        Private myChangeSynchronizedTrack As String = FUNC_COMMON_OFF
        Public Property ChangeSynchronizedTrack() As String
            Get
                Return Me.myChangeSynchronizedTrack
            End Get
            Set(ByVal value As String)
                Me.myChangeSynchronizedTrack = value
            End Set
        End Property


        ''' <summary>
        ''' Follows the same pattern as ChangeSynchronizedTrack: it defaults to "Off", Equals
        ''' compares the raw text, and its Boolean getter rewrites empty text to "Off".
        ''' </summary>
        Private myProgramFunctionByUser As String = FUNC_COMMON_OFF

        Public Property ProgramFunctionByUser() As String
            Get
                Return myProgramFunctionByUser
            End Get
            Set(ByVal value As String)
                myProgramFunctionByUser = value
            End Set
        End Property
        ''' <summary>
        ''' Copy instance.
        ''' </summary>
        ''' <returns>Copied instance.</returns>
        ''' <remarks>The instance is copied.</remarks>
        Public Function Copy() As COperationLevel
            ' Strings are immutable, so assigning them is enough. The collection is duplicated
            ' through its own Copy instead of being assigned, so the new instance does not take
            ' this instance's list reference.
            Dim objInfo As New COperationLevel()
            With objInfo
                ' The edit flag is carried over, so a copy of a Modified instance still reports
                ' IsEdited True.
                .EditFlag = Me.EditFlag
                .ProtectCopyProgramList = myProtectCopyProgramList.Copy()
                .MagnificationLock = Me.myMagnificationLock
                .OverlayLock = Me.myOverlayLock
                .AddressLock = Me.myAddressLock
                .DeleteJobLock = Me.myDeleteJobLock
                .PriorityJobChangeLock = Me.myPriorityJobChangeLock
                .DirectEditAddressLock = Me.DirectEditAddressLock
                .DirectEditAddressLock2 = Me.DirectEditAddressLock2
                .FromAddressLock = Me.myFromAddressLock
                .FromAddressLock2 = Me.myFromAddressLock2
                .AuthDataRegisterLock = Me.AuthDataRegisterLock
                .ChangeSynchronizedTrack = Me.myChangeSynchronizedTrack
                .ProgramFunctionByUser = Me.myProgramFunctionByUser
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Provides a method that enables strict comparison of COperationLevel instance.
        ''' </summary>
        ''' <param name="objInfo">COperationLevel instance to be compared.</param>
        ''' <returns>A boolean value which indicates if both instances are equal(True) or not(False).</returns>
        Public Overloads Function Equals(ByVal objInfo As COperationLevel) As Boolean
            ' Returns False at the first differing setting. A Nothing argument raises
            ' NullReferenceException on the first member access. Reading the Is properties also
            ' writes "False" into empty fields of both instances, so calling Equals can change the
            ' text that is later stored.
            With objInfo
                If Not Me.ProtectCopyProgramList.Equals(.ProtectCopyProgramList) Then Return False
                ' These are compared as Booleans, so "" and "False" match because the getter
                ' rewrites empty text to "False" before converting it.
                If Not Me.IsMagnificationLock.Equals(.IsMagnificationLock) Then Return False
                If Not Me.IsOverlayLock.Equals(.IsOverlayLock) Then Return False
                ' Compared as text rather than through IsAddressLock, so "FixedAdminAddr" and
                ' "PriorityUserAddr" stay different even though both read as locked. Only
                ' emptiness and letter case are ignored.
                If Not AddressLockTextEquals(Me.AddressLock, .AddressLock) Then Return False
                If Not Me.IsDeleteJobLock.Equals(.IsDeleteJobLock) Then Return False
                If Not Me.IsPriorityJobChangeLock.Equals(.IsPriorityJobChangeLock) Then Return False
                ' Raw, ordinal, case-sensitive compare. If this instance holds Nothing here, the
                ' call raises NullReferenceException.
                If Not Me.DirectEditAddressLock.Equals(.DirectEditAddressLock) Then Return False
                If Not Me.DirectEditAddressLock2.Equals(.DirectEditAddressLock2) Then Return False
                If Not Me.IsFromAddressLock.Equals(.IsFromAddressLock) Then Return False
                If Not Me.FromAddressLock2.Equals(.FromAddressLock2) Then Return False
                If Not Me.IsAuthDataRegisterLock.Equals(.IsAuthDataRegisterLock) Then Return False
                If Not Me.ChangeSynchronizedTrack.Equals(.ChangeSynchronizedTrack) Then Return False
                If Not Me.ProgramFunctionByUser.Equals(.ProgramFunctionByUser) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Compares address lock text, treating empty as "False" and ignoring case.
        ''' </summary>
        Private Shared Function AddressLockTextEquals(ByVal a As String, ByVal b As String) As Boolean
            ' CType(False, String) gives "False". For example, a = "" and b = "FALSE" become
            ' "False" and "FALSE", which are equal under OrdinalIgnoreCase.
            If String.IsNullOrEmpty(a) Then a = CType(False, String)
            If String.IsNullOrEmpty(b) Then b = CType(False, String)
            Return String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>
        ''' A Boolean view for code only. XmlIgnore leaves the text property as the single
        ''' serialized form.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPriorityJobChangeLock() As Boolean
            Get
                ' In VB, comparing a string with Nothing is also True for "", so this check covers
                ' both cases before the field is rewritten to "False".
                If (myPriorityJobChangeLock = Nothing) OrElse (myPriorityJobChangeLock.Length = 0) Then
                    myPriorityJobChangeLock = CType(False, String)
                End If

                ' Text that CType cannot read as a Boolean, such as "On", raises
                ' InvalidCastException here.
                Return CType(Me.myPriorityJobChangeLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False", the text that CType(Boolean, String) produces.
                Me.myPriorityJobChangeLock = CType(value, String)
            End Set
        End Property
        ''' <summary>
        ''' An inverted view of the same field. Setting it to True stores "False", so
        ''' IsPriorityJobChangeLock then reads False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPriorityJobChangeLock_Permission() As Boolean
            Get
                If (myPriorityJobChangeLock = Nothing) OrElse (myPriorityJobChangeLock.Length = 0) Then
                    myPriorityJobChangeLock = CType(False, String)
                End If

                Return Not CType(Me.myPriorityJobChangeLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myPriorityJobChangeLock = CType(Not value, String)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsDeleteJobLock() As Boolean
            Get
                ' An empty field becomes "False" before conversion, as in the other True/False
                ' locks.
                If (myDeleteJobLock = Nothing) OrElse (myDeleteJobLock.Length = 0) Then
                    myDeleteJobLock = CType(False, String)
                End If

                Return CType(Me.myDeleteJobLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myDeleteJobLock = CType(value, String)
            End Set
        End Property
        ''' <summary>
        ''' Example: setting IsDeleteJobLock_Permission to False stores "True", and IsDeleteJobLock
        ''' then reads True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDeleteJobLock_Permission() As Boolean
            Get
                If (myDeleteJobLock = Nothing) OrElse (myDeleteJobLock.Length = 0) Then
                    myDeleteJobLock = CType(False, String)
                End If

                Return Not CType(Me.myDeleteJobLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myDeleteJobLock = CType(Not value, String)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsAddressLock() As Boolean
            Get
                If (myAddressLock = Nothing) OrElse (myAddressLock.Length = 0) Then
                    myAddressLock = CType(False, String)
                End If

                ' The named values are checked before conversion, with exact case. "Allow" gives
                ' False, and "FixedAdminAddr" or "PriorityUserAddr" gives True. Other text goes to
                ' CType, so "allow" raises InvalidCastException.
                If Me.myAddressLock.Equals(AddressLock_Allow) Then Return False
                If Me.myAddressLock.Equals(AddressLock_FixedAdmin) OrElse Me.myAddressLock.Equals(AddressLock_PriorityUser) Then Return True
                Return CType(Me.myAddressLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Writes plain "True" or "False", replacing any named value. After IsAddressLock =
                ' True, an earlier "PriorityUserAddr" is lost.
                Me.myAddressLock = CType(value, String)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsAddressLock_Permission() As Boolean
            Get
                If (myAddressLock = Nothing) OrElse (myAddressLock.Length = 0) Then
                    myAddressLock = CType(False, String)
                End If

                ' Delegates to IsAddressLock so the named values are honoured. For example,
                ' "FixedAdminAddr" reads as no permission.
                Return Not IsAddressLock
            End Get
            Set(ByVal value As Boolean)
                ' Writes inverted True/False text, which also discards any named value.
                Me.myAddressLock = CType(Not value, String)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsMagnificationLock() As Boolean
            Get
                If (myMagnificationLock = Nothing) OrElse (myMagnificationLock.Length = 0) Then
                    myMagnificationLock = CType(False, String)
                End If

                ' Equals uses this getter, so magnification texts that convert to the same Boolean
                ' count as equal.
                Return CType(Me.myMagnificationLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myMagnificationLock = CType(value, String)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsMagnificationLock_Permission() As Boolean
            Get
                If (myMagnificationLock = Nothing) OrElse (myMagnificationLock.Length = 0) Then
                    myMagnificationLock = CType(False, String)
                End If

                ' Example: a stored "True" reads here as False.
                Return Not CType(Me.myMagnificationLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myMagnificationLock = CType(Not value, String)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsFromAddressLock() As Boolean
            Get
                If (myFromAddressLock = Nothing) OrElse (myFromAddressLock.Length = 0) Then
                    myFromAddressLock = CType(False, String)
                End If

                ' Equals reads FromAddressLock only through this conversion.
                Return CType(Me.myFromAddressLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myFromAddressLock = CType(value, String)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsFromAddressLock_Permission() As Boolean
            Get
                If (myFromAddressLock = Nothing) OrElse (myFromAddressLock.Length = 0) Then
                    myFromAddressLock = CType(False, String)
                End If

                Return Not CType(Me.myFromAddressLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myFromAddressLock = CType(Not value, String)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsOverlayLock() As Boolean
            Get
                If (myOverlayLock = Nothing) OrElse (myOverlayLock.Length = 0) Then
                    myOverlayLock = CType(False, String)
                End If

                ' Follows the same conversion rule as the other True/False locks.
                Return CType(Me.myOverlayLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myOverlayLock = CType(value, String)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsOverlayLock_Permission() As Boolean
            Get
                If (myOverlayLock = Nothing) OrElse (myOverlayLock.Length = 0) Then
                    myOverlayLock = CType(False, String)
                End If

                ' Reads the inverse of IsOverlayLock from the same text.
                Return Not CType(Me.myOverlayLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myOverlayLock = CType(Not value, String)
            End Set
        End Property
        ''' <summary>Edit flag</summary>
        <XmlIgnore()> _
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property


        Public Function IsError() As Boolean
            ' True for both error states, OnError and OnErrorDuplicate. Every other flag,
            ' including Modified, gives False.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, _
                     Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select

            Return False
        End Function

        Public Function IsEdited() As Boolean
            ' Only Modified counts, so a Registered or error-flagged instance reports False.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True
            End Select

            Return False
        End Function
        <XmlIgnore()> _
        Public Property IsAuthDataRegisterLock() As Boolean
            Get
                ' Unlike the other Boolean getters, this one returns False for empty text without
                ' writing a default into the field.
                If (myAuthDataRegisterLock = Nothing) OrElse (myAuthDataRegisterLock.Length = 0) Then
                    Return False
                End If

                ' Case-sensitive: only exact "On" reads True.
                If myAuthDataRegisterLock.Equals(FUNC_COMMON_ON) Then Return True

                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes On/Off rather than True/False, so the stored text matches FUNC_COMMON_ON
                ' and FUNC_COMMON_OFF.
                If value Then
                    myAuthDataRegisterLock = FUNC_COMMON_ON
                Else
                    myAuthDataRegisterLock = FUNC_COMMON_OFF
                End If
            End Set
        End Property


        <XmlIgnore()> _
        Public Property IsChangeSynchronizedTrack() As Boolean
            Get
                ' Empty text is rewritten to "Off" on read, unlike IsAuthDataRegisterLock, which
                ' leaves the field empty.
                If String.IsNullOrEmpty(myChangeSynchronizedTrack) Then
                    myChangeSynchronizedTrack = FUNC_COMMON_OFF
                End If

                If myChangeSynchronizedTrack.Equals(FUNC_COMMON_ON) Then Return True

                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myChangeSynchronizedTrack = FUNC_COMMON_ON
                Else
                    myChangeSynchronizedTrack = FUNC_COMMON_OFF
                End If
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsProgramFunctionByUser() As Boolean
            Get

                ' Empty text becomes "Off" before the case-sensitive "On" match.
                If String.IsNullOrEmpty(myProgramFunctionByUser) Then
                    myProgramFunctionByUser = FUNC_COMMON_OFF
                End If

                If myProgramFunctionByUser.Equals(FUNC_COMMON_ON) Then Return True

                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off", which is the text Equals later compares through
                ' ProgramFunctionByUser.
                If value Then
                    myProgramFunctionByUser = FUNC_COMMON_ON
                Else
                    myProgramFunctionByUser = FUNC_COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
