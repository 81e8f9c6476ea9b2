' Holds the SSL settings of the network admin data as plain strings plus a nested CValidity, in a
' shape XmlSerializer can read and write under the namespace given on the class. The constructor
' fills every field with a non-Nothing default. Copy builds an independent duplicate, and Equals
' compares two instances field by field. Both Copy and Equals dereference each property, so they
' rely on the constructor's defaults not being replaced by Nothing through the setters.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>SSLの情報を取得します。</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.AdminSetting.Network")> _
    Public Class CSsl

        ''' <summary>有効無効</summary>
        Private myEnable As String

        ''' <summary>Organization 値 </summary>
        Private myOrganization As String

        ''' <summary>Post 値 </summary>
        Private myPost As String

        ''' <summary>Locality 値 </summary>
        Private myLocality As String

        ''' <summary>State </summary>
        Private myState As String

        ''' <summary>Country 値 </summary>
        Private myCountry As String

        ''' <summary>Validity 値 </summary>
        Private myValidity As CValidity

        ''' <summary>EncryptionStrength </summary>
        Private myEncryptionStrength As String

        ''' <summary>RequestString </summary>
        Private myRequestString As String

        '----------
        ' プロパティ
        '----------

#Region "プロパティ"

        ''' <summary>有効無効設定</summary>
        ''' <value>有効無効設定</value>
        ''' <returns>有効無効設定</returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get

            Set(ByVal Value As String)
                ' Stored exactly as given with no check. The default is the text "False", and
                ' Equals compares case-sensitively, so any caller writing a flag value must match
                ' the casing other instances use.
                myEnable = Value
            End Set
        End Property

        ''' <summary>Organization 値</summary>
        ''' <value>Organization 値</value>
        ''' <returns>Organization 値</returns>
        Public Property Organization() As String
            Get
                Return myOrganization
            End Get

            Set(ByVal Value As String)
                myOrganization = Value
            End Set
        End Property

        ''' <summary>Post 値</summary>
        ''' <value>Post 値</value>
        ''' <returns>Post 値</returns>
        Public Property Post() As String
            Get
                Return myPost
            End Get

            Set(ByVal Value As String)
                myPost = Value
            End Set
        End Property

        ''' <summary>Locality 値</summary>
        ''' <value>Locality 値</value>
        ''' <returns>Locality 値</returns>
        Public Property Locality() As String
            Get
                Return myLocality
            End Get

            Set(ByVal Value As String)
                myLocality = Value
            End Set
        End Property

        ''' <summary>State 値</summary>
        ''' <value>State 値</value>
        ''' <returns>State 値</returns>
        Public Property State() As String
            Get
                Return myState
            End Get

            Set(ByVal Value As String)
                myState = Value
            End Set
        End Property

        ''' <summary>Country 値</summary>
        ''' <value>Country 値</value>
        ''' <returns>Country 値</returns>
        Public Property Country() As String
            Get
                Return myCountry
            End Get

            Set(ByVal Value As String)
                myCountry = Value
            End Set
        End Property

        ''' <summary>Validity 値</summary>
        ''' <value>Validity 値</value>
        ''' <returns>Validity 値</returns>
        Public Property Validity() As CValidity
            Get
                Return myValidity
            End Get

            Set(ByVal Value As CValidity)
                myValidity = Value
            End Set
        End Property

        ''' <summary>EncryptionStrength 値</summary>
        ''' <value>EncryptionStrength 値</value>
        ''' <returns>EncryptionStrength 値</returns>
        Public Property EncryptionStrength() As String
            Get
                Return myEncryptionStrength
            End Get

            Set(ByVal Value As String)
                myEncryptionStrength = Value
            End Set
        End Property

        ''' <summary>RequestString 値</summary>
        ''' <value>RequestString 値</value>
        ''' <returns>RequestString 値</returns>
        Public Property RequestString() As String
            Get
                Return myRequestString
            End Get

            Set(ByVal Value As String)
                myRequestString = Value
            End Set
        End Property


#End Region

        ''' <summary>コンストラクタ。</summary>
        Public Sub New()


            ' Boolean.FalseString is "False", so a new instance reads as disabled. The value stays
            ' a string, so "false" and "False" count as different in Equals.
            myEnable = Boolean.FalseString
            ' Empty strings rather than Nothing let Equals call Me.X.Equals on a freshly built
            ' instance without failing.
            myOrganization = String.Empty
            myPost = String.Empty
            myLocality = String.Empty
            myState = String.Empty
            myCountry = String.Empty
            ' A fresh CValidity, so Copy can call Validity.Copy and Equals can call
            ' Validity.Equals without a Nothing check.
            myValidity = New CValidity
            myEncryptionStrength = String.Empty
            myRequestString = String.Empty

        End Sub

        ''' <summary>値のコピーを行います。</summary>
        Public Function Copy() As CSsl

            ' New runs the constructor, so every field starts at its default before being
            ' overwritten below. No setter reads another property, so the order of the assignments
            ' does not matter.
            Dim returnInfo As New CSsl

            With returnInfo
                ' Strings are immutable, so sharing the same string instance with the original is
                ' enough for an independent copy.
                .Enable = Me.Enable
                .Organization = Me.Organization
                .Post = Me.Post
                .Locality = Me.Locality
                .State = Me.State
                .Country = Me.Country
                ' Validity is the only reference-type member that can be changed in place, so it
                ' is duplicated through CValidity.Copy. Assigning Me.Validity directly would let a
                ' change made through the copy show up in the original.
                .Validity = Me.Validity.Copy
                .EncryptionStrength = Me.EncryptionStrength
                .RequestString = Me.RequestString

            End With

            Return returnInfo

        End Function

        ''' <summary>等価判定を行います。</summary>
        ''' <param name="objInfo">比較するデータ。</param>
        Public Function Equals(ByVal objInfo As CSsl) As Boolean

            ' objInfo must not be Nothing, because the With block dereferences it on the first
            ' check. Checks run in declaration order and stop at the first difference. For
            ' example, two instances that differ only in Country return False after six
            ' comparisons, and the string checks are ordinal and case-sensitive.
            With objInfo

                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Organization.Equals(.Organization) Then Return False
                If Not Me.Post.Equals(.Post) Then Return False
                If Not Me.Locality.Equals(.Locality) Then Return False
                If Not Me.State.Equals(.State) Then Return False
                If Not Me.Country.Equals(.Country) Then Return False
                ' What counts as equal validity is decided by CValidity.Equals.
                If Not Me.Validity.Equals(.Validity) Then Return False
                If Not Me.EncryptionStrength.Equals(.EncryptionStrength) Then Return False
                If Not Me.RequestString.Equals(.RequestString) Then Return False

            End With

            ' Reached only when all nine members matched.
            Return True

        End Function

    End Class
End Namespace
