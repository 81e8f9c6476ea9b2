' Holds SSL settings in the given XML namespace: an enable flag, organization, unit, locality,
' state and country strings, a nested validity object, an encryption strength and a request
' string. Copy duplicates the eight strings and calls Copy on the validity object. The typed
' Equals compares the same nine members in the same order and returns False at the first
' difference.
Namespace AdminSetting.Network

    ''' <summary>
    ''' クラス名:SSL<br/>
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>2012/04/01 8th Integration Add</history>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminSetting.Network")> _
     Public Class CSsl

#Region "Property"

        ''' <summary>
        ''' Starts as "False", VB's text for the Boolean False. There is no Boolean view here, so
        ''' callers compare this text directly.
        ''' </summary>
        Private myEnable As String = CType(False, String)
        ''' <summary>SSL</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Private myOrganization As String = ""
        ''' <summary>Organization</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property Organization() As String
            Get
                Return myOrganization
            End Get
            Set(ByVal Value As String)
                myOrganization = Value
            End Set
        End Property

        ''' <summary>
        ''' The property is named Post while its summary calls it OrganizationUnit. XmlSerializer
        ''' uses the property name by default, so the XML element is Post.
        ''' </summary>
        Private myPost As String = ""
        ''' <summary>OrganizationUnit</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property Post() As String
            Get
                Return myPost
            End Get
            Set(ByVal Value As String)
                myPost = Value
            End Set
        End Property

        Private myLocality As String = ""
        ''' <summary>Locality</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property Locality() As String
            Get
                Return myLocality
            End Get
            Set(ByVal Value As String)
                myLocality = Value
            End Set
        End Property

        Private myState As String = ""
        ''' <summary>State</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property State() As String
            Get
                Return myState
            End Get
            Set(ByVal Value As String)
                myState = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept as free text; Equals compares it case-sensitively, so "JP" and "jp" differ.
        ''' </summary>
        Private myCountry As String = ""
        ''' <summary>Country</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property Country() As String
            Get
                Return myCountry
            End Get
            Set(ByVal Value As String)
                myCountry = Value
            End Set
        End Property

        ''' <summary>
        ''' Created eagerly so Validity is never Nothing on a new object. Copy and Equals both call
        ''' members on it and would throw NullReferenceException if a caller assigned Nothing.
        ''' </summary>
        Private myValidity As New Parameter.CValidity
        ''' <summary>Validity</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property Validity() As Parameter.CValidity
            Get
                Return myValidity
            End Get
            Set(ByVal Value As Parameter.CValidity)
                myValidity = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored as plain text with no list of named values in this class, unlike the strength
        ''' object used by COpenAPISetting.
        ''' </summary>
        Private myEncryptionStrength As String = ""
        ''' <summary>EncryptionStrength</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property EncryptionStrength() As String
            Get
                Return myEncryptionStrength
            End Get
            Set(ByVal Value As String)
                myEncryptionStrength = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts empty and is carried through Copy and Equals unchanged.
        ''' </summary>
        Private myRequestString As String = ""
        ''' <summary>RequestString</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property RequestString() As String
            Get
                Return myRequestString
            End Get
            Set(ByVal Value As String)
                myRequestString = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' CSslオブジェクトのコピー
        ''' </summary>
        ''' <returns>CSslオブジェクト</returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Function Copy() As CSsl
            ' The eight strings are shared with the copy, which is harmless because strings are
            ' immutable; only Validity needs its own Copy.
            Dim objInfo As New CSsl

            With objInfo
                .Enable = Me.Enable
                .Organization = Me.Organization
                .Post = Me.Post
                .Locality = Me.Locality
                .State = Me.State
                .Country = Me.Country
                ' Assigns the result of Validity.Copy rather than this object's reference.
                .Validity = Me.Validity.Copy
                .EncryptionStrength = Me.EncryptionStrength
                .RequestString = Me.RequestString
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' CSslオブジェクトの内容が等しいかを返す
        ''' </summary>
        ''' <param name="objInfo">比較対象のCSslオブジェクト</param>
        ''' <returns>True:等しい False:等しくない</returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Overloads Function Equals(ByVal objInfo As CSsl) As Boolean

            ' objInfo must not be Nothing, because the With block reads its members directly. Each
            ' string test is ordinal and case-sensitive.
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False

                If Not Organization.Equals(.Organization) Then Return False

                If Not Post.Equals(.Post) Then Return False

                If Not Locality.Equals(.Locality) Then Return False

                If Not State.Equals(.State) Then Return False

                If Not Country.Equals(.Country) Then Return False

                ' Validity is compared through its own Equals, only after the six leading strings
                ' matched.
                If Not Validity.Equals(.Validity) Then Return False

                If Not EncryptionStrength.Equals(.EncryptionStrength) Then Return False

                ' RequestString is compared whole, so any difference in whitespace or line breaks
                ' makes the objects unequal.
                If Not RequestString.Equals(.RequestString) Then Return False
            End With

            ' Reached only when all nine members matched.
            Return True
        End Function
    End Class

End Namespace
