' Holds a device's SSL settings as an object that can be serialized to XML. It keeps an on/off
' switch, the certificate subject fields (organization, department, city, state and country), the
' validity period, the encryption strength and the request text. Every value except the validity
' period is a string. The constructor sets the switch to "False" and leaves the other strings
' empty. Copy produces a separate instance with its own validity object, and Equals compares the
' fields in declaration order.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' This is the same XML type namespace the other network settings classes use.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")>
    Public Class CSsl
        'SSL機能有効/無効設定
        Private myEnable As String
        '組織名 設定
        Private myOrganization As String
        '部門名 設定
        Private myPost As String
        '都市名 設定
        Private myLocality As String
        '州名 設定
        Private myState As String
        '国名 設定
        Private myCountry As String
        '証明書の有効期間
        Private myValidity As CValidity
        '証明書の暗号
        Private myEncryptionStrength As String
        '証明書の新規作成/要求
        Private myRequestString As String

        ''' <summary>
        ''' The getters assign to the property name instead of using Return, which returns the same
        ''' value.
        ''' </summary>
        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                ' The switch is stored as text without checks, and this class offers no Boolean
                ' view of it.
                myEnable = Value
            End Set
        End Property
        Public Property Organization() As String
            Get
                Organization = myOrganization
            End Get
            Set(ByVal Value As String)
                myOrganization = Value
            End Set
        End Property
        Public Property Post() As String
            Get
                Post = myPost
            End Get
            Set(ByVal Value As String)
                myPost = Value
            End Set
        End Property
        Public Property Locality() As String
            Get
                Locality = myLocality
            End Get
            Set(ByVal Value As String)
                myLocality = Value
            End Set
        End Property
        Public Property State() As String
            Get
                State = myState
            End Get
            Set(ByVal Value As String)
                myState = Value
            End Set
        End Property
        Public Property Country() As String
            Get
                Country = myCountry
            End Get
            Set(ByVal Value As String)
                myCountry = Value
            End Set
        End Property
        Public Property Validity() As CValidity
            Get
                Validity = myValidity
            End Get
            Set(ByVal Value As CValidity)
                ' Replacing Validity stores the given reference, so it stays shared with the
                ' caller until Copy is used.
                myValidity = Value
            End Set
        End Property
        Public Property EncryptionStrength() As String
            Get
                EncryptionStrength = myEncryptionStrength
            End Get
            Set(ByVal Value As String)
                myEncryptionStrength = Value
            End Set
        End Property
        Public Property RequestString() As String
            Get
                RequestString = myRequestString
            End Get
            Set(ByVal Value As String)
                myRequestString = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer runs this constructor before filling properties, so absent elements keep
        ''' these values. Using empty strings rather than Nothing lets Equals run on a new instance.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myOrganization = ""
            myPost = ""
            myLocality = ""
            myState = ""
            myCountry = ""
            myValidity = New CValidity
            myEncryptionStrength = ""
            myRequestString = ""
        End Sub

        Public Function Copy() As CSsl
            Dim objInfo As New CSsl

            With objInfo
                .Enable = Enable
                .Organization = Organization
                .Post = Post
                .Locality = Locality
                .State = State
                .Country = Country
                ' Validity is the only nested object, so it alone needs its own Copy. The strings
                ' are immutable and can be assigned directly.
                .Validity = Validity.Copy
                .EncryptionStrength = EncryptionStrength
                .RequestString = RequestString
            End With
            Copy = objInfo
        End Function

        ''' <summary>
        ''' The argument and all compared values must be non-Nothing, because each test calls Equals
        ''' on this side's value. String checks are ordinal and case-sensitive, and the first
        ''' mismatch decides the result.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSsl) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Equals = False
                ElseIf Not Organization.Equals(.Organization) Then
                    Equals = False
                ElseIf Not Post.Equals(.Post) Then
                    Equals = False
                ElseIf Not Locality.Equals(.Locality) Then
                    Equals = False
                ElseIf Not State.Equals(.State) Then
                    Equals = False
                ElseIf Not Country.Equals(.Country) Then
                    Equals = False
                ElseIf Not Validity.Equals(.Validity) Then
                    ' Whether two validity periods match is decided by CValidity's own Equals.
                    Equals = False
                ElseIf Not EncryptionStrength.Equals(.EncryptionStrength) Then
                    Equals = False
                ElseIf Not RequestString.Equals(.RequestString) Then
                    Equals = False
                Else
                    Equals = True
                End If
            End With
        End Function
    End Class

End Namespace
