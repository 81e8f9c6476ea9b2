Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

''' <summary>
''' One IPsec policy row. Entry here holds On or Off, unlike CIpsecSaInfo, whose Entry holds True or
''' False.
''' </summary>
<XmlTypeAttribute(TypeName:="IpsecPolicyInfo")> _
Public Class CIpsecPolicyInfo

    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

    Public Const Detection_Both As String = "Both"
    Public Const Detection_Send As String = "Send"
    Public Const Detection_Rcv As String = "Rcv"

    ''' <summary>
    ''' These values are stored exactly as spelled. Editing one changes what gets saved and what
    ''' Equals matches.
    ''' </summary>
    Public Const Action_Protect As String = "Protect"
    Public Const Action_Pass As String = "Pass"
    Public Const Action_Doscard As String = "Doscard"
    Public Const Action_Reject As String = "Reject"

    Private myIndex As String
    Private myEntry As String
    Private myName As String
    Private myCorrespondencePartAddressNo As String
    Private myProtocolAssignNo As String
    Private myIpsecSaNo As String
    Private myDetection As String
    Private myAction As String


    Public Property Index() As String
        Get
            Return Me.myIndex
        End Get
        Set(ByVal Value As String)
            Me.myIndex = Value
        End Set
    End Property

    Public Property Entry() As String
        Get
            Return Me.myEntry
        End Get
        Set(ByVal Value As String)
            Me.myEntry = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return Me.myName
        End Get
        Set(ByVal Value As String)
            Me.myName = Value
        End Set
    End Property

    Public Property CorrespondencePartAddressNo() As String
        Get
            Return Me.myCorrespondencePartAddressNo
        End Get
        Set(ByVal Value As String)
            Me.myCorrespondencePartAddressNo = Value
        End Set
    End Property

    Public Property ProtocolAssignNo() As String
        Get
            Return Me.myProtocolAssignNo
        End Get
        Set(ByVal Value As String)
            Me.myProtocolAssignNo = Value
        End Set
    End Property

    Public Property IpsecSaNo() As String
        Get
            Return Me.myIpsecSaNo
        End Get
        Set(ByVal Value As String)
            Me.myIpsecSaNo = Value
        End Set
    End Property

    Public Property Detection() As String
        Get
            Return Me.myDetection
        End Get
        Set(ByVal Value As String)
            Me.myDetection = Value
        End Set
    End Property

    Public Property Action() As String
        Get
            Return Me.myAction
        End Get
        Set(ByVal Value As String)
            Me.myAction = Value
        End Set
    End Property

    ''' <summary>
    ''' Index starts at "1". The text fields start as empty strings rather than Nothing, since
    ''' Equals calls String.Equals on each of them.
    ''' </summary>
    Public Sub New()
        Me.myIndex = "1"
        Me.myEntry = COMMON_OFF
        Me.myName = ""
        Me.myCorrespondencePartAddressNo = ""
        Me.myProtocolAssignNo = ""
        Me.myIpsecSaNo = ""
        Me.myDetection = Detection_Both
        Me.myAction = Action_Protect
    End Sub

    ''' <summary>
    ''' Every field is carried over. A field added to the class must also be added to New, Copy and
    ''' Equals, or copies will drop it and comparisons will ignore it.
    ''' </summary>
    Public Function Copy() As CIpsecPolicyInfo
        Dim destination As New CIpsecPolicyInfo()
        With destination
            .Index = Me.Index
            .Entry = Me.Entry
            .Name = Me.Name
            .CorrespondencePartAddressNo = Me.CorrespondencePartAddressNo
            .ProtocolAssignNo = Me.ProtocolAssignNo
            .IpsecSaNo = Me.IpsecSaNo
            .Detection = Me.Detection
            .Action = Me.Action
        End With
        Return destination
    End Function

    ''' <summary>
    ''' Ordinal, case-sensitive, field by field, returning at the first difference. objInfo must not
    ''' be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CIpsecPolicyInfo) As Boolean
        With objInfo
            If Me.Index.Equals(.Index) = False Then Return False
            If Me.Entry.Equals(.Entry) = False Then Return False
            If Me.Name.Equals(.Name) = False Then Return False
            If Me.CorrespondencePartAddressNo.Equals(.CorrespondencePartAddressNo) = False Then Return False
            If Me.ProtocolAssignNo.Equals(.ProtocolAssignNo) = False Then Return False
            If Me.IpsecSaNo.Equals(.IpsecSaNo) = False Then Return False
            If Me.Detection.Equals(.Detection) = False Then Return False
            If Me.Action.Equals(.Action) = False Then Return False
        End With
        Return True
    End Function

    ''' <summary>
    ''' Boolean view of Entry, excluded from XML so only the On/Off string is saved.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsEntry() As Boolean
        Get
            ' Reading replaces an empty or Nothing Entry with Off. A read therefore changes the
            ' object, and later Equals sees Off rather than empty.
            If String.IsNullOrEmpty(Me.myEntry) Then Me.myEntry = COMMON_OFF

            ' Only the exact string On counts as enabled. Any other value, including lowercase on,
            ' reads as False.
            If Me.myEntry.Equals(COMMON_ON) Then Return True
            Return False
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                Me.myEntry = COMMON_ON
            Else
                Me.myEntry = COMMON_OFF
            End If
        End Set
    End Property

End Class

End Namespace
