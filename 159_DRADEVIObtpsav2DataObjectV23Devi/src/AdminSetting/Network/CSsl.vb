' Holds a group of text settings plus a nested CValidity object for XML serialization. The
' CValidity field is created where it is declared, so every instance starts with one, including
' instances the XmlSerializer builds. Copy copies the strings and takes Validity through its own
' Copy. Equals compares the same nine fields in declaration order and returns False at the first
' difference.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminSetting.Network")> _
Public Class CSsl
#Region "Member"
    ''' <summary>
    ''' This class has no Boolean view, so Enable is only ever handled as text here.
    ''' </summary>
    Private myEnable As String = "False"
    Private myOrganization As String = ""
    Private myPost As String = ""
    Private myLocality As String = ""
    Private myState As String = ""
    Private myCountry As String = ""
    ''' <summary>
    ''' The field is initialized at declaration instead of in the empty constructor. The effect is
    ''' the same, since field initializers run as part of construction.
    ''' </summary>
    Private myValidity As CValidity = New Parameter.CValidity
    Private myEncryptionStrength As String = ""
    Private myRequestString As String = ""
#End Region
#Region "Property"
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property
    Public Property Organization() As String
        Get
            Return myOrganization
        End Get
        Set(ByVal Value As String)
            myOrganization = Value
        End Set
    End Property
    Public Property Post() As String
        Get
            Return myPost
        End Get
        Set(ByVal Value As String)
            myPost = Value
        End Set
    End Property
    Public Property Locality() As String
        Get
            Return myLocality
        End Get
        Set(ByVal Value As String)
            myLocality = Value
        End Set
    End Property
    Public Property State() As String
        Get
            Return myState
        End Get
        Set(ByVal Value As String)
            myState = Value
        End Set
    End Property
    Public Property Country() As String
        Get
            Return myCountry
        End Get
        Set(ByVal Value As String)
            myCountry = Value
        End Set
    End Property
    ''' <summary>
    ''' The setter accepts Nothing, but Copy and Equals call methods on this value without a check.
    ''' It must therefore stay non-Nothing.
    ''' </summary>
    Public Property Validity() As CValidity
        Get
            Return myValidity
        End Get
        Set(ByVal Value As CValidity)
            myValidity = Value
        End Set
    End Property
    Public Property EncryptionStrength() As String
        Get
            Return myEncryptionStrength
        End Get
        Set(ByVal Value As String)
            myEncryptionStrength = Value
        End Set
    End Property
    Public Property RequestString() As String
        Get
            Return myRequestString
        End Get
        Set(ByVal Value As String)
            myRequestString = Value
        End Set
    End Property
#End Region

    Public Sub New()

    End Sub

    Public Function Copy() As CSsl
        Dim Obj As New CSsl

        'プロパティコピー
        With Obj
            .Enable = Enable
            .Organization = Organization
            .Post = Post
            .Locality = Locality
            .State = State
            .Country = Country
            ' Copy goes through CValidity's own Copy, so the new instance does not hold the same
            ' CValidity reference as the source.
            .Validity = Validity.Copy
            .EncryptionStrength = EncryptionStrength
            .RequestString = RequestString
        End With

        Return Obj
    End Function
    ''' <summary>
    ''' The string comparisons are ordinal and case-sensitive, and Validity compares through
    ''' CValidity's own Equals. objInfo and every string property of this instance must be
    ''' non-Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CSsl) As Boolean
        With objInfo
            If Enable.Equals(.Enable) = False Then Return False
            If Organization.Equals(.Organization) = False Then Return False
            If Post.Equals(.Post) = False Then Return False
            If Locality.Equals(.Locality) = False Then Return False
            If State.Equals(.State) = False Then Return False
            If Country.Equals(.Country) = False Then Return False
            If Validity.Equals(.Validity) = False Then Return False
            If EncryptionStrength.Equals(.EncryptionStrength) = False Then Return False
            If RequestString.Equals(.RequestString) = False Then Return False

            Return True
        End With
    End Function

End Class
End Namespace
