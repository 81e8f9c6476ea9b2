' Holds the SSL certificate-request settings for XML serialization. These are an enable switch
' stored as text ("False" by default), the subject fields (organization, post, locality, state,
' country), an encryption strength, a request string and a CValidity child. Unlike the sibling
' classes, it sets an XML namespace on its type instead of a type name, so the serializer uses the
' class name within that namespace. Copy fills a new instance field by field, taking Validity
' through its own Copy. Equals walks the same nine values in the same order and returns False at
' the first mismatch. No Boolean view of Enable exists here, so callers read the string itself.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network
    '===============================================================================
    ''' <summary>
    ''' SSL情報クラス
    ''' </summary>
    '''----------------------------------------------------------------------------
    ''' <vsixej>
    ''' <history>
    ''' </history>
    ''' </vsixej>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.AdminSetting.Network")> _
    Public Class CSsl

#Region "プライベート変数"
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String = "False"

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <remarks></remarks>
        Private myOrganization As String = ""

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <remarks></remarks>
        Private myPost As String = ""

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <remarks></remarks>
        Private myLocality As String = ""

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <remarks></remarks>
        Private myState As String = ""

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <remarks></remarks>
        Private myCountry As String = ""

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <remarks></remarks>
        Private myValidity As New CValidity

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <remarks></remarks>
        Private myEncryptionStrength As String = ""

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <remarks></remarks>
        Private myRequestString As String = ""
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                ' The value is stored as given. Nothing in this class converts it to a Boolean, so
                ' any text is kept unchanged.
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Organization() As String
            Get
                Return myOrganization
            End Get
            Set(ByVal Value As String)
                ' All the subject fields start as empty strings and are stored without checks.
                ' Setting one to Nothing would make Equals throw when it calls .Equals on that
                ' value.
                myOrganization = Value
            End Set
        End Property
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Post() As String
            Get
                Return myPost
            End Get
            Set(ByVal Value As String)
                myPost = Value
            End Set
        End Property
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Locality() As String
            Get
                Return myLocality
            End Get
            Set(ByVal Value As String)
                myLocality = Value
            End Set
        End Property
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property State() As String
            Get
                Return myState
            End Get
            Set(ByVal Value As String)
                myState = Value
            End Set
        End Property
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Country() As String
            Get
                Return myCountry
            End Get
            Set(ByVal Value As String)
                myCountry = Value
            End Set
        End Property
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Validity() As CValidity
            Get
                ' The getter returns the held CValidity object itself, so changes made through it
                ' change this instance.
                Return myValidity
            End Get
            Set(ByVal Value As CValidity)
                ' Any CValidity can be assigned, including Nothing. Copy and Equals both call
                ' members on it, so it has to be set when they run.
                myValidity = Value
            End Set
        End Property
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EncryptionStrength() As String
            Get
                Return myEncryptionStrength
            End Get
            Set(ByVal Value As String)
                ' The encryption strength is kept as free text and starts empty. No set of allowed
                ' values is declared in this class.
                myEncryptionStrength = Value
            End Set
        End Property
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property RequestString() As String
            Get
                Return myRequestString
            End Get
            Set(ByVal Value As String)
                ' The request string starts empty and is compared ordinally by Equals like the
                ' other strings.
                myRequestString = Value
            End Set
        End Property
#End Region


#Region "コンストラクタ"
        '===============================================================================
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        '''----------------------------------------------------------------------------
        ''' <vsixej>
        ''' <overview></overview>
        ''' <history>
        ''' </history>
        ''' </vsixej>
        Public Sub New()

        End Sub
#End Region

#Region "メソッド"
        '―――――――――――――――――――――――――――――――――――――――――――――――
        ' List  : Copy()
        ' Input : new けし
        ' Output： 自クラス
        '-----------------------------------------------------------------------
        ' 機能  : Copyを行う
        ' <vsixej>
        ' <history>
        '  Date0：2009.9.25      Create     v3.0
        ' </history>
        ' </vsixej>
        '―――――――――――――――――――――――――――――――――――――――――――――――
        Public Function Copy() As CSsl

            ' The new object's defaults are all overwritten below, including its own fresh
            ' CValidity, which is replaced at the Validity line.
            Dim workDestination As CSsl = New CSsl
            With workDestination
                ' String fields are assigned directly because strings are immutable and can be
                ' shared between the copy and the source.
                .Enable = Enable
                .Organization = Organization
                .Post = Post
                .Locality = Locality
                .State = State
                .Country = Country
                ' The copy gets the result of CValidity.Copy rather than a reference to this
                ' instance's Validity object.
                .Validity = Validity.Copy()

                .EncryptionStrength = EncryptionStrength
                .RequestString = RequestString
            End With
            ' The returned copy Equals its source as long as CValidity's Copy and Equals agree
            ' with each other.
            Return workDestination
        End Function
        '―――――――――――――――――――――――――――――――――――――――――――――――
        ' List  : Equals()
        ' Input :  objInfo：検査値--CSsl
        ' Output:  =しているかのフラグ--Boolean
        '-----------------------------------------------------------------------
        ' 機能  : =による比較
        ' <vsixej>
        ' <history>
        ' Date0：2009.9.25      Create     v3.0
        ' </history>
        ' </vsixej>
        '―――――――――――――――――――――――――――――――――――――――――――――――
        Public Overloads Function Equals(ByVal objInfo As CSsl) As Boolean

            ' objInfo must not be Nothing, and every string property of this instance must be
            ' non-Nothing, because Equals is called on each of them.
            With objInfo
                ' The comparisons are ordinal and case-sensitive. For example, Country "jp" and
                ' "JP" make the whole comparison return False.
                If Not Enable.Equals(.Enable) Then Return False
                If Not Organization.Equals(.Organization) Then Return False
                If Not Post.Equals(.Post) Then Return False
                If Not Locality.Equals(.Locality) Then Return False
                If Not State.Equals(.State) Then Return False
                If Not Country.Equals(.Country) Then Return False
                ' The certificate validity comparison is handed to CValidity.Equals.
                If Not Validity.Equals(.Validity) Then Return False

                If Not EncryptionStrength.Equals(.EncryptionStrength) Then Return False
                If Not RequestString.Equals(.RequestString) Then Return False

            End With
            ' Reached only when all nine values match.
            Return True
        End Function
#End Region

    End Class
End Namespace
