' Holds the Ssl settings: an enable flag; organization, post, locality, state and country text; a
' nested CValidity; an encryption strength; and a request string. XmlType sets only the namespace
' DataObjectV51.Device.AdminSetting.Network, so the XML type name is the class name. The
' constructor fills all nine members, so Copy can duplicate the nested CValidity through its own
' Copy and Equals can compare every member in declaration order. There is no Boolean wrapper, so
' Enable is handled as text, starting as "False".
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Without a TypeName, the serialized type name follows the class name CSsl. Renaming the class
    ''' changes the XML.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV51.Device.AdminSetting.Network")> _
    Public Class CSsl

        '-----------------------------------------------------------------
        'メンバー変数定義
        '-----------------------------------------------------------------
        Private myEnable As String
        Private myOrganization As String
        Private myPost As String
        Private myLocality As String
        Private myState As String
        Private myCountry As String
        ''' <summary>
        ''' CValidity is the only nested object. It must not be Nothing, because Copy and Equals
        ''' call methods on it.
        ''' </summary>
        Private myValidity As CValidity
        ''' <summary>
        ''' Encryption strength is free text that starts empty and is not parsed or checked against
        ''' any set of values here.
        ''' </summary>
        Private myEncryptionStrength As String
        Private myRequestString As String

        '-----------------------------------------------------------------
        'プロパティ
        '-----------------------------------------------------------------
        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Organization
        ''' </summary>
        Public Property Organization() As String
            Get
                Return myOrganization
            End Get
            Set(ByVal Value As String)
                myOrganization = Value
            End Set
        End Property

        ''' <summary>
        ''' Post
        ''' </summary>
        Public Property Post() As String
            Get
                Return Me.myPost
            End Get
            Set(ByVal Value As String)
                Me.myPost = Value
            End Set
        End Property

        ''' <summary>
        ''' Locality
        ''' </summary>
        Public Property Locality() As String
            Get
                Return Me.myLocality
            End Get
            Set(ByVal Value As String)
                Me.myLocality = Value
            End Set
        End Property

        ''' <summary>
        ''' State
        ''' </summary>
        Public Property State() As String
            Get
                Return Me.myState
            End Get
            Set(ByVal Value As String)
                Me.myState = Value
            End Set
        End Property

        ''' <summary>
        ''' Country
        ''' </summary>
        Public Property Country() As String
            Get
                Return Me.myCountry
            End Get
            Set(ByVal Value As String)
                Me.myCountry = Value
            End Set
        End Property

        ''' <summary>
        ''' Validity
        ''' </summary>
        Public Property Validity() As CValidity
            Get
                Return Me.myValidity
            End Get
            Set(ByVal Value As CValidity)
                Me.myValidity = Value
            End Set
        End Property

        ''' <summary>
        ''' EncryptionStrength
        ''' </summary>
        Public Property EncryptionStrength() As String
            Get
                Return Me.myEncryptionStrength
            End Get
            Set(ByVal Value As String)
                Me.myEncryptionStrength = Value
            End Set
        End Property

        ''' <summary>
        ''' RequestString
        ''' </summary>
        Public Property RequestString() As String
            Get
                Return Me.myRequestString
            End Get
            Set(ByVal Value As String)
                Me.myRequestString = Value
            End Set
        End Property

        ''' <summary>
        ''' The constructor gives every member a non-null value. Enable becomes the text "False",
        ''' the other strings become "", and Validity is a new CValidity.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.myEnable = "False"
            Me.myOrganization = ""
            Me.myPost = ""
            Me.myLocality = ""
            Me.myState = ""
            Me.myCountry = ""
            ' Validity is created here so that Copy and Equals have an object to call on from the
            ' start.
            Me.myValidity = New CValidity()
            Me.myEncryptionStrength = ""
            Me.myRequestString = ""
        End Sub

        ''' <summary>
        ''' インスタンスの複製を作成します。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSsl
            Dim dataTarget As New CSsl()

            With dataTarget
                .Enable = Me.Enable
                .Organization = Me.Organization
                .Post = Me.Post
                .Locality = Me.Locality
                .State = Me.State
                .Country = Me.Country
                ' Validity goes through its own Copy rather than sharing this instance's
                ' reference. The strings are shared, which is harmless because they are immutable.
                .Validity = Me.Validity.Copy()
                .EncryptionStrength = Me.EncryptionStrength
                .RequestString = Me.RequestString
            End With
            Return dataTarget
        End Function

        ''' <summary>
        ''' インスタンスを比較します
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSsl) As Boolean
            ' Each check is ordinal and case-sensitive and returns at the first mismatch. A
            ' Nothing objInfo throws at the first member access.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Organization.Equals(.Organization) Then
                    Return False
                End If
                If Not Me.Post.Equals(.Post) Then
                    Return False
                End If
                If Not Me.Locality.Equals(.Locality) Then
                    Return False
                End If
                If Not Me.State.Equals(.State) Then
                    Return False
                End If
                If Not Me.Country.Equals(.Country) Then
                    Return False
                End If
                ' This check defers to CValidity.Equals, so its own rules decide whether the
                ' validity settings match.
                If Not Me.Validity.Equals(.Validity) Then
                    Return False
                End If
                If Not Me.EncryptionStrength.Equals(.EncryptionStrength) Then
                    Return False
                End If
                If Not Me.RequestString.Equals(.RequestString) Then
                    Return False
                End If
            End With
            Return True

        End Function

    End Class
End Namespace
