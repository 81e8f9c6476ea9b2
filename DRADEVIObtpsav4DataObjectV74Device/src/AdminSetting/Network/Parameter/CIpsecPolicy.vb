Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

''' <summary>
''' XmlSerializer writes this type as IpsecPolicy whatever the class is called, so renaming the
''' class leaves saved XML unchanged. Every public read/write property is serialized.
''' </summary>
<XmlTypeAttribute(TypeName:="IpsecPolicy")> _
Public Class CIpsecPolicy

    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

    ''' <summary>
    ''' There are eight allowed values, 15 to 120 in steps of 15, kept as strings. The constructor
    ''' picks DeadPeerDetection_15.
    ''' </summary>
    Public Const DeadPeerDetection_15 As String = "15"
    Public Const DeadPeerDetection_30 As String = "30"
    Public Const DeadPeerDetection_45 As String = "45"
    Public Const DeadPeerDetection_60 As String = "60"
    Public Const DeadPeerDetection_75 As String = "75"
    Public Const DeadPeerDetection_90 As String = "90"
    Public Const DeadPeerDetection_105 As String = "105"
    Public Const DeadPeerDetection_120 As String = "120"

    Private myIpsecPolicyList As CIpsecPolicyList
    Private myDeadPeerDetection As String
    Private myCookie As String
    Private myIpsecSettingPassedIcmp As String
    Private myIpsecSettingPassedIcmpV6 As String
    Private myDefaultAction As String
    Private myVerificationStrength As CVerificationStrengthOffCN


    Public Property IpsecPolicyList() As CIpsecPolicyList
        Get
            Return Me.myIpsecPolicyList
        End Get
        Set(ByVal Value As CIpsecPolicyList)
            Me.myIpsecPolicyList = Value
        End Set
    End Property

    Public Property DeadPeerDetection() As String
        Get
            Return Me.myDeadPeerDetection
        End Get
        Set(ByVal Value As String)
            Me.myDeadPeerDetection = Value
        End Set
    End Property

    Public Property Cookie() As String
        Get
            Return Me.myCookie
        End Get
        Set(ByVal Value As String)
            Me.myCookie = Value
        End Set
    End Property

    Public Property IpsecSettingPassedIcmp() As String
        Get
            Return Me.myIpsecSettingPassedIcmp
        End Get
        Set(ByVal Value As String)
            Me.myIpsecSettingPassedIcmp = Value
        End Set
    End Property

    Public Property IpsecSettingPassedIcmpV6() As String
        Get
            Return Me.myIpsecSettingPassedIcmpV6
        End Get
        Set(ByVal Value As String)
            Me.myIpsecSettingPassedIcmpV6 = Value
        End Set
    End Property

    Public Property DefaultAction() As String
        Get
            Return Me.myDefaultAction
        End Get
        Set(ByVal Value As String)
            Me.myDefaultAction = Value
        End Set
    End Property

    Public Property VerificationStrength() As CVerificationStrengthOffCN
        Get
            Return Me.myVerificationStrength
        End Get
        Set(ByVal Value As CVerificationStrengthOffCN)
            Me.myVerificationStrength = Value
        End Set
    End Property

    ''' <summary>
    ''' Every member starts non-Nothing because Copy and Equals call members on them without checks.
    ''' Setting any property to Nothing later makes both throw.
    ''' </summary>
    Public Sub New()
        Me.myIpsecPolicyList = New CIpsecPolicyList()
        Me.myDeadPeerDetection = DeadPeerDetection_15
        Me.myCookie = COMMON_OFF
        Me.myIpsecSettingPassedIcmp = COMMON_OFF
        Me.myIpsecSettingPassedIcmpV6 = COMMON_OFF
        Me.myDefaultAction = COMMON_OFF
        Me.myVerificationStrength = New CVerificationStrengthOffCN()
    End Sub

    Public Function Copy() As CIpsecPolicy
        Dim destination As New CIpsecPolicy()
        With destination
            ' The policy list and VerificationStrength go through their own Copy, so the result
            ' does not hold the same references. The string fields can be shared because strings
            ' are immutable.
            .IpsecPolicyList = Me.IpsecPolicyList.Copy
            .DeadPeerDetection = Me.DeadPeerDetection
            .Cookie = Me.Cookie
            .IpsecSettingPassedIcmp = Me.IpsecSettingPassedIcmp
            .IpsecSettingPassedIcmpV6 = Me.IpsecSettingPassedIcmpV6
            .DefaultAction = Me.DefaultAction
            .VerificationStrength = Me.VerificationStrength.Copy
        End With
        Return destination
    End Function

    ''' <summary>
    ''' Fields are compared in this order, and the first difference returns False.
    ''' IpsecPolicyList.Equals returns False for a Nothing argument. A Nothing objInfo, or a Nothing
    ''' field on this object, throws.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CIpsecPolicy) As Boolean
        With objInfo
            If Me.IpsecPolicyList.Equals(.IpsecPolicyList) = False Then Return False
            If Me.DeadPeerDetection.Equals(.DeadPeerDetection) = False Then Return False
            If Me.Cookie.Equals(.Cookie) = False Then Return False
            If Me.IpsecSettingPassedIcmp.Equals(.IpsecSettingPassedIcmp) = False Then Return False
            If Me.IpsecSettingPassedIcmpV6.Equals(.IpsecSettingPassedIcmpV6) = False Then Return False
            If Me.DefaultAction.Equals(.DefaultAction) = False Then Return False
            If Me.VerificationStrength.Equals(.VerificationStrength) = False Then Return False
        End With
        Return True
    End Function


End Class

End Namespace
