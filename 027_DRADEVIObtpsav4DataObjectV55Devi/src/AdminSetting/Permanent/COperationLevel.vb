' Holds the admin settings that lock individual operations, mostly as text fields that XML
' serialization writes, each paired with Boolean views marked XmlIgnore. The plain lock views read
' the text with CBool, and most of them write empty text back as "False" first, while the On/Off
' views compare against "On" and "Off"; each _Permission view is the inverse of its lock view over
' the same field. Equals compares some settings through these views and others as raw text, so
' calling it can rewrite empty fields on both objects. EditFlag tracks edit state for IsError and
' IsEdited; it is not serialized, but Copy carries it.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common

Namespace AdminSetting.Permanent
''' <summary>
''' Klasse zur Aufnahme der Verwaltung Betriebssucheinstellung
''' </summary>
''' <remarks></remarks>
Public Class COperationLevel

    Public Const FUNC_COMMON_ON As String = "On"
    Public Const FUNC_COMMON_OFF As String = "Off"

    ''' <summary>
    ''' AddressLock may hold one of these three mode texts instead of a True/False text;
    ''' IsAddressLockMode recognizes exactly these three, and both Equals and the address-lock views
    ''' handle them before any CBool reading.
    ''' </summary>
    Public Const AddressLock_Allow As String = "Allow"

    Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"

    Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"

    Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"

    Public Const DirectEditAddressLock_On As String = "On"

    Public Const DirectEditAddressLock_Off As String = "Off"

#Region "Constructor"

    ''' <summary>
    ''' Konstruktor der Erzeugung
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' New objects start as Registered, so IsEdited and IsError both return False until the
        ' flag is changed.
        Me.myEditFlag = CEnumDefine.EEditFlag.Registered

        Me.myProtectCopyProgramList = New Parameter.CProtectCopyProgramCollection()

        ' Most lock fields start empty; their Boolean views read empty as False, and most of these
        ' views also store "False" into the field the first time they are read.
        Me.myMagnificationLock = ""
        Me.myOverlayLock = ""
        Me.myAddressLock = ""
        Me.myDeleteJobLock = ""
        Me.myPriorityJobChangeLock = ""
        Me.myDirectEditAddressLock = ""
        Me.myDirectEditAddressLock2 = ""
        Me.myFromAddressLock = ""
        Me.myFromAddressLock2 = ""
        Me.myAuthDataRegisterLock = ""
        ' These two start as "Off" rather than empty; because Equals compares them as raw text, an
        ' object whose value was later set to "" no longer equals a new one.
        Me.myChangeSynchronizedTrack = FUNC_COMMON_OFF
        Me.myProgramFunctionByUser = FUNC_COMMON_OFF
    End Sub

''' <summary>
''' Strings are immutable, so sharing the text values with the copy is enough; only the protect-copy
''' program list goes through its own Copy, and EditFlag is carried over even though XML
''' serialization skips it.
''' </summary>
Public Function Copy() As COperationLevel
Dim objOperationLevel As New COperationLevel
with objOperationLevel
.EditFlag = me.EditFlag
.ProtectCopyProgramList = me.ProtectCopyProgramList.Copy()
.MagnificationLock = me.MagnificationLock
.OverlayLock = me.OverlayLock
.AddressLock = me.AddressLock
.DeleteJobLock = me.DeleteJobLock
.PriorityJobChangeLock = me.PriorityJobChangeLock
.DirectEditAddressLock = me.DirectEditAddressLock
.DirectEditAddressLock2 = me.DirectEditAddressLock2
.FromAddressLock = me.FromAddressLock
.FromAddressLock2 = me.FromAddressLock2
.AuthDataRegisterLock = Me.AuthDataRegisterLock
.ChangeSynchronizedTrack = Me.ChangeSynchronizedTrack
.ProgramFunctionByUser = Me.ProgramFunctionByUser
End With
Return objOperationLevel

End Function

#End Region

#Region "Equals"

    ''' <summary>
    ''' Returns False at the first difference. The magnification, overlay, delete-job,
    ''' priority-change, from-address and auth-register locks are compared through their Boolean
    ''' views, so "" and "False" match, as do "True" and "true". The direct-edit, FromAddressLock2,
    ''' sync-track and program-function settings are compared as exact text, so "" and "Off" differ.
    ''' Reading the views can store "False" into empty fields of both objects. objInfo, and the
    ''' text-compared fields of this instance, must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As COperationLevel) As Boolean
        Dim bufOpenAPI As Boolean
        With objInfo

            If Me.ProtectCopyProgramList.Equals(.ProtectCopyProgramList) = False Then
                Return False
            End If

            bufOpenAPI = Me.IsMagnificationLock
            If bufOpenAPI.Equals(.IsMagnificationLock) = False Then
                Return False
            End If
            bufOpenAPI = Me.IsOverlayLock
            If bufOpenAPI.Equals(.IsOverlayLock) = False Then
                Return False
            End If
            ' If either side holds a mode text, the texts must match exactly: "Allow" against
            ' "False" counts as different even though both read as unlocked, and so does
            ' "FixedAdminAddr" against "PriorityUserAddr". Otherwise the Boolean views decide, so
            ' "" and "False" match.
            If IsAddressLockMode(Me.AddressLock) OrElse IsAddressLockMode(.AddressLock) Then
                If Not String.Equals(Me.AddressLock, .AddressLock) Then
                    Return False
                End If
            Else
                bufOpenAPI = Me.IsAddressLock
                If bufOpenAPI.Equals(.IsAddressLock) = False Then
                    Return False
                End If
            End If
            bufOpenAPI = Me.IsDeleteJobLock
            If bufOpenAPI.Equals(.IsDeleteJobLock) = False Then
                Return False
            End If
            bufOpenAPI = Me.IsPriorityJobChangeLock
            If bufOpenAPI.Equals(.IsPriorityJobChangeLock) = False Then
                Return False
            End If
            If Not Me.DirectEditAddressLock.Equals(.DirectEditAddressLock) Then
                Return False
            End If
            If Not Me.DirectEditAddressLock2.Equals(.DirectEditAddressLock2) Then
                Return False
            End If
            bufOpenAPI = Me.IsFromAddressLock
            If bufOpenAPI.Equals(.IsFromAddressLock) = False Then
                Return False
            End If
            If Not Me.FromAddressLock2.Equals(.FromAddressLock2) Then
                Return False
            End If
            bufOpenAPI = Me.IsAuthDataRegisterLock
            If bufOpenAPI.Equals(.IsAuthDataRegisterLock) = False Then
                Return False
            End If
            If Not Me.ChangeSynchronizedTrack.Equals(.ChangeSynchronizedTrack) Then
                Return False
            End If
            If Not Me.ProgramFunctionByUser.Equals(.ProgramFunctionByUser) Then
                Return False
            End If
        End With

        Return True

    End Function

    ''' <summary>
    ''' AddressLockがAddressLock_の設定値かどうか
    ''' </summary>
    Private Shared Function IsAddressLockMode(ByVal value As String) As Boolean
        ' Nothing and empty text match none of the three mode texts, so they fall through to the
        ' True/False handling.
        Return value = AddressLock_Allow OrElse value = AddressLock_FixedAdmin OrElse value = AddressLock_PriorityUser
    End Function

#End Region

#Region "Property"

    '#4959 boolean type but empty case appears, now set false.
     
    '[Property]
    ' Eingabeschutzfunktion kopierprogramm
    Public Property ProtectCopyProgramList() As Parameter.CProtectCopyProgramCollection
        Get
            Return Me.myProtectCopyProgramList
        End Get
        Set(ByVal value As Parameter.CProtectCopyProgramCollection)
            Me.myProtectCopyProgramList = value
        End Set
    End Property
    Private myProtectCopyProgramList As Parameter.CProtectCopyProgramCollection

    '[Property]
    ' Vergro??rungsversperrung
    Public Property MagnificationLock() As String
Get
Return Me.myMagnificationLock
End Get
Set(ByVal value As String)
Me.myMagnificationLock = value
End Set
End Property
Private myMagnificationLock As String

    '[Property]
    ' Kopiersperre
    Public Property OverlayLock() As String
Get
Return Me.myOverlayLock
End Get
Set(ByVal value As String)
Me.myOverlayLock = value
End Set
End Property
Private myOverlayLock As String

    '[Property]
    ' Adress-Sperre
    Public Property AddressLock() As String
Get
Return Me.myAddressLock
End Get
Set(ByVal value As String)
Me.myAddressLock = value
End Set
End Property
Private myAddressLock As String

    '[Property]
    ' Job-Zurückziehen
    Public Property DeleteJobLock() As String
Get
Return Me.myDeleteJobLock
End Get
Set(ByVal value As String)
Me.myDeleteJobLock = value
End Set
End Property
Private myDeleteJobLock As String

    '[Property]
    ' Job-Priorit?t?ndern
    Public Property PriorityJobChangeLock() As String
Get
Return Me.myPriorityJobChangeLock
End Get
Set(ByVal value As String)
Me.myPriorityJobChangeLock = value
End Set
End Property
Private myPriorityJobChangeLock As String

    '[Property]
    ' Adressverzeichnisbearbeitungsbeschr?kung
    Public Property DirectEditAddressLock() As String
Get
return myDirectEditAddressLock
End Get
Set(ByVal value As String)
Me.myDirectEditAddressLock = value
End Set
    End Property
    Private myDirectEditAddressLock As String
    '[Property]
    ' Adressverzeichnisbearbeitungsbeschr?kung(externe Anwendung)
Public Property DirectEditAddressLock2() As String
    Get
        Return Me.myDirectEditAddressLock2
    End Get
    Set(ByVal value As String)
        Me.myDirectEditAddressLock2 = value
    End Set
End Property
Private myDirectEditAddressLock2 As String

'[Property]
Public Property FromAddressLock() As String
Get
Return Me.myFromAddressLock
End Get
Set(ByVal value As String)
Me.myFromAddressLock = value
End Set
End Property
Private myFromAddressLock As String

'[Property]
Public Property FromAddressLock2() As String
Get
Return Me.myFromAddressLock2
End Get
Set(ByVal value As String)
Me.myFromAddressLock2 = value
End Set
End Property
Private myFromAddressLock2 As String

    '[Property]
    ' Information?erwaltungsberechtigung
    Public Property AuthDataRegisterLock() As String
Get
Return Me.myAuthDataRegisterLock
End Get
Set(ByVal value As String)
Me.myAuthDataRegisterLock = value
End Set
End Property
Private myAuthDataRegisterLock As String

    '[Property]
    ' Change synchronized key and push track
    Public Property ChangeSynchronizedTrack() As String
Get
Return Me.myChangeSynchronizedTrack
End Get
Set(ByVal value As String)
Me.myChangeSynchronizedTrack = value
End Set
End Property
Private myChangeSynchronizedTrack As String

    '[Property]
    ' Änderung der Programm funktion für jeden Benutzer
    Public Property ProgramFunctionByUser() As String
Get
Return Me.myProgramFunctionByUser
End Get
Set(ByVal value As String)
Me.myProgramFunctionByUser = value
End Set
End Property
Private myProgramFunctionByUser As String

    '[Property]
    '[XmlIgnore()]
    <System.Xml.Serialization.XmlIgnore()> _
Public Property IsPriorityJobChangeLock() As Boolean
Get
' Empty or Nothing is first stored as "False", so reading the view changes the field. After that
' the text must be True or False in any letter case, or numeric ("0" reads False, "2" reads True),
' or CBool throws InvalidCastException.
If String.IsNullOrEmpty(Me.myPriorityJobChangeLock) = True Then
        Me.myPriorityJobChangeLock = CStr(False)
End If
Return CBool(Me.myPriorityJobChangeLock)
End Get
Set(ByVal value As Boolean)
' The Boolean is converted implicitly, so the field receives the text "True" or "False".
Me.myPriorityJobChangeLock = value
End Set
End Property
    <System.Xml.Serialization.XmlIgnore()> _
Public Property IsPriorityJobChangeLock_Permission() As Boolean
Get
If String.IsNullOrEmpty(Me.myPriorityJobChangeLock) = True Then
        Me.myPriorityJobChangeLock = CStr(False)
End If
' Inverse view of the same field: a lock text of "True" reads here as no permission.
Return Not CBool(Me.myPriorityJobChangeLock)
End Get
Set(ByVal value As Boolean)
' Storing Not value means granting permission (True) writes "False" into the lock field.
Me.myPriorityJobChangeLock = Not value
End Set
End Property

    '[Property]
    '[XmlIgnore()]
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsDeleteJobLock() As Boolean
Get
' Uses the same write-back and CBool reading as IsPriorityJobChangeLock; Equals reads this view,
' so a comparison can store "False" here.
If String.IsNullOrEmpty(Me.myDeleteJobLock) = True Then
        Me.myDeleteJobLock = CStr(False)
End If
Return CBool(Me.myDeleteJobLock)
End Get
Set(ByVal value As Boolean)
Me.myDeleteJobLock = value
End Set
End Property
    <System.Xml.Serialization.XmlIgnore()> _
Public Property IsDeleteJobLock_Permission() As Boolean
Get
If String.IsNullOrEmpty(Me.myDeleteJobLock) = True Then
        Me.myDeleteJobLock = CStr(False)
End If
Return Not CBool(Me.myDeleteJobLock)
End Get
Set(ByVal value As Boolean)
Me.myDeleteJobLock = Not value
End Set
End Property

    '[Property]
    '[XmlIgnore()]
    <System.Xml.Serialization.XmlIgnore()> _
Public Property IsAddressLock() As Boolean
Get
' This uses the same write-back and CBool reading as the other lock flags; of the AddressLock_
' text constants, Allow reads False and the others True.
If String.IsNullOrEmpty(Me.myAddressLock) = True Then
        Me.myAddressLock = CStr(False)
End If
' Mode texts are answered here before CBool, which would throw InvalidCastException on them.
If IsAddressLockMode(Me.myAddressLock) Then
        Return Me.myAddressLock <> AddressLock_Allow
End If
Return CBool(Me.myAddressLock)
End Get
Set(ByVal value As Boolean)
' Assigning a Boolean replaces any mode text with "True" or "False", so the Allow, FixedAdminAddr
' and PriorityUserAddr distinction is lost.
Me.myAddressLock = value
End Set
End Property
    <System.Xml.Serialization.XmlIgnore()> _
Public Property IsAddressLock_Permission() As Boolean
Get
If String.IsNullOrEmpty(Me.myAddressLock) = True Then
        Me.myAddressLock = CStr(False)
End If
If IsAddressLockMode(Me.myAddressLock) Then
        ' Of the mode texts, only "Allow" grants permission; FixedAdminAddr and PriorityUserAddr
        ' read as no permission.
        Return Me.myAddressLock = AddressLock_Allow
End If
Return Not CBool(Me.myAddressLock)
End Get
Set(ByVal value As Boolean)
' Like the IsAddressLock setter, this overwrites any mode text with "True" or "False".
Me.myAddressLock = Not value
End Set
End Property

    '[Property]
    ' Skalierungsrecht verweigern
    '[XmlIgnore()]
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsMagnificationLock() As Boolean
Get
' Uses the same empty write-back and CBool rule as the other lock views, so a MagnificationLock of
' "1" reads True and "Off" would throw.
If String.IsNullOrEmpty(Me.myMagnificationLock) = True Then
        Me.myMagnificationLock = CStr(False)
End If
Return CBool(Me.myMagnificationLock)
End Get
Set(ByVal value As Boolean)
Me.myMagnificationLock = value
End Set
End Property
    <System.Xml.Serialization.XmlIgnore()> _
Public Property IsMagnificationLock_Permission() As Boolean
Get
If String.IsNullOrEmpty(Me.myMagnificationLock) = True Then
        Me.myMagnificationLock = CStr(False)
End If
Return Not CBool(Me.myMagnificationLock)
End Get
Set(ByVal value As Boolean)
Me.myMagnificationLock = Not value
End Set
End Property

    '[Property]
    ' Von Adresse sperre
    '[XmlIgnore()]
    <System.Xml.Serialization.XmlIgnore()> _
Public Property IsFromAddressLock() As Boolean
Get
' Reads FromAddressLock only; FromAddressLock2 has no Boolean view here, and Equals compares it as
' text.
If String.IsNullOrEmpty(Me.myFromAddressLock) = True Then
        Me.myFromAddressLock = CStr(False)
End If
Return CBool(Me.myFromAddressLock)
End Get
Set(ByVal value As Boolean)
Me.myFromAddressLock = value
End Set
End Property
    <System.Xml.Serialization.XmlIgnore()> _
Public Property IsFromAddressLock_Permission() As Boolean
Get
If String.IsNullOrEmpty(Me.myFromAddressLock) = True Then
        Me.myFromAddressLock = CStr(False)
End If
Return Not CBool(Me.myFromAddressLock)
End Get
Set(ByVal value As Boolean)
Me.myFromAddressLock = Not value
End Set
End Property

    '[Property]
    ' Überlagerungsschutzfunktion
    '[XmlIgnore()]
    <System.Xml.Serialization.XmlIgnore()> _
Public Property IsOverlayLock() As Boolean
Get
If String.IsNullOrEmpty(Me.myOverlayLock) = True Then
        Me.myOverlayLock = CStr(False)
End If
Return CBool(Me.myOverlayLock)
End Get
Set(ByVal value As Boolean)
Me.myOverlayLock = value
End Set
End Property
    <System.Xml.Serialization.XmlIgnore()> _
Public Property IsOverlayLock_Permission() As Boolean
Get
If String.IsNullOrEmpty(Me.myOverlayLock) = True Then
        Me.myOverlayLock = CStr(False)
End If
' Inverse of IsOverlayLock, so an empty overlay field reads as permitted after "False" is stored
' into it.
Return Not CBool(Me.myOverlayLock)
End Get
Set(ByVal value As Boolean)
Me.myOverlayLock = Not value
End Set
End Property

    '[Property]
    ' Änderungserkennung
    '[XmlIgnore()]
    <System.Xml.Serialization.XmlIgnore()> _
Public Property EditFlag() As CEnumDefine.EEditFlag
Get
Return Me.myEditFlag
End Get
Set(ByVal value As CEnumDefine.EEditFlag)
Me.myEditFlag = value
End Set
End Property
''' <summary>
''' Excluded from XML by XmlIgnore, so a deserialized object keeps the Registered value that the
''' parameterless constructor sets.
''' </summary>
Private myEditFlag As CEnumDefine.EEditFlag

    '[Method]
Public Function IsError() As Boolean
' OnError and OnErrorDuplicate are the only error states. Every other flag, including Modified, gives
' False.
Select Case Me.myEditFlag
Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
Return True
Case Else
        Return False
End Select
End Function

    '[Method]
    ' Bearbeitung?berpr?fung
Public Function IsEdited() As Boolean
' Only Modified counts, and IsError is True only for the two error states, so IsEdited and IsError
' are never both True.
Select Case Me.myEditFlag
Case CEnumDefine.EEditFlag.Modified
Return True
Case Else
Return False
End Select
End Function
    '[Property]
    ' Certification addition (Admin only)
    '[XmlIgnore()]
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsAuthDataRegisterLock() As Boolean
Get
' Unlike the other views, empty text returns False without being stored back. Matching is exact:
' only "On" reads True, so "on" or "True" read False.
If String.IsNullOrEmpty(Me.myAuthDataRegisterLock) = True Then
        Return False
End If
If Me.myAuthDataRegisterLock.Equals(FUNC_COMMON_ON) = True Then
Return True
Else
Return False
End If
End Get
Set(ByVal value As Boolean)
' Stores "On" or "Off" rather than "True" or "False", which is what the getter recognizes.
If value = True Then
Me.myAuthDataRegisterLock = FUNC_COMMON_ON
Else
Me.myAuthDataRegisterLock = FUNC_COMMON_OFF
End If
End Set
End Property

    '[Property]
    ' Change Synchronized Key and Push track
    '[XmlIgnore()]
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsChangeSynchronizedTrack() As Boolean
Get
' Empty or Nothing is stored as "Off" before the comparison; only the exact text "On" reads True.
If String.IsNullOrEmpty(Me.myChangeSynchronizedTrack) = True Then
        Me.myChangeSynchronizedTrack = FUNC_COMMON_OFF        
End If
If Me.myChangeSynchronizedTrack.Equals(FUNC_COMMON_ON) = True Then
Return True
Else
Return False
End If
End Get
Set(ByVal value As Boolean)
If value = True Then
                Me.myChangeSynchronizedTrack = FUNC_COMMON_ON
Else
                Me.myChangeSynchronizedTrack = FUNC_COMMON_OFF            
End If
End Set
End Property

    '[Property]
    ' Änderung der Programm funktion für jeden Benutzer
    '[XmlIgnore()]
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsProgramFunctionByUser() As Boolean
Get
' The constructor already sets "Off", so this write-back only takes effect after the text was set
' to empty or Nothing from outside.
If String.IsNullOrEmpty(Me.myProgramFunctionByUser) = True Then
        Me.myProgramFunctionByUser = FUNC_COMMON_OFF
End If
If Me.myProgramFunctionByUser.Equals(FUNC_COMMON_ON) = True Then
Return True
Else
Return False
End If
End Get
Set(ByVal value As Boolean)
If value = True Then
Me.myProgramFunctionByUser = FUNC_COMMON_ON
Else
Me.myProgramFunctionByUser = FUNC_COMMON_OFF
End If
End Set
End Property
#End Region

End Class

End Namespace
