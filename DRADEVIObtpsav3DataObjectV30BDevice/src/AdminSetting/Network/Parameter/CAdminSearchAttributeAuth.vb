' Holds the settings for search-attribute authentication: an on/off operation permission, an
' on/off enable switch and a search attribute string. The switches are serialised as the strings
' "On"/"Off". The IsPermission and IsEnable wrappers are hidden from XML; they translate those
' strings to Booleans and turn empty values into "Off". Copy and Equals work on the raw strings.
Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' 検索属性認証操作設定
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CAdminSearchAttributeAuth
        ''' <summary>
        ''' 操作権限
        ''' </summary>
        ''' <remarks></remarks>
        Private myPermission As String = COMMON_OFF
        ''' <summary>
        ''' Accepts any text. Only the IsPermission setter guarantees that "On" or "Off" is stored.
        ''' </summary>
        Public Property Permission() As String
            Get
                Return myPermission
            End Get
            Set(ByVal Value As String)
                myPermission = Value
            End Set
        End Property
        ''' <summary>
        ''' 検索属性認証設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String = COMMON_OFF
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' 検索属性
        ''' </summary>
        ''' <remarks></remarks>
        Private mySearchAttribute As String = ""
        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal Value As String)
                mySearchAttribute = Value
            End Set
        End Property

        ''' <summary>
        ''' Only an exact "On" counts as set. Any other non-empty text reads as False in the Is*
        ''' getters.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"


        ''' <summary>
        ''' オブジェクトのインスタンスを生成
        ''' </summary>
        ''' <returns>生成されたオブジェクト</returns>
        Public Function Copy() As CAdminSearchAttributeAuth
            Dim objNew As New CAdminSearchAttributeAuth

            With objNew
                ' Unqualified names inside the With block resolve to this instance, so these lines
                ' read the source values and write them to the new object.
                .Permission = Permission
                .Enable = Enable
                .SearchAttribute = SearchAttribute
            End With
            Copy = objNew
        End Function
        ''' <summary>
        ''' オブジェクトの内容を自身と比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True=同じ/False=異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAdminSearchAttributeAuth) As Boolean
            ' Compares the raw strings ordinally and case-sensitively. "" against "Off" is a
            ' mismatch, although both read as False, unless an Is* getter has already rewritten
            ' the empty value.
            With objInfo
                If Not Permission.Equals(.Permission) Then Return False
                If Not Enable.Equals(.Enable) Then Return False
                If Not SearchAttribute.Equals(.SearchAttribute) Then Return False
            End With
            Return True
        End Function
    #Region "Permission's Func"
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property IsPermission() As Boolean
            Get
                ' Reading this property has a side effect: an empty or Nothing permission is
                ' rewritten to "Off". That changes what Equals and serialisation see afterwards.
                If String.IsNullOrEmpty(Me.myPermission) Then
                    Me.myPermission = COMMON_OFF
                End If
                ' This is an exact ordinal match, so "on" or "ON" reads as False and is left
                ' unchanged.
                If Me.myPermission.Equals(COMMON_ON) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Always stores one of the two canonical strings.
                If Value Then
                    Me.myPermission = COMMON_ON
                Else
                    Me.myPermission = COMMON_OFF
                End If
            End Set
        End Property
    #End Region
    #Region "Enable's Func"
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Same rewrite as IsPermission: Nothing or "" becomes "Off" on the first read.
                If String.IsNullOrEmpty(Me.myEnable) Then
                    Me.myEnable = COMMON_OFF
                End If
                If Me.myEnable.Equals(COMMON_ON) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myEnable = COMMON_ON
                Else
                    Me.myEnable = COMMON_OFF
                End If
            End Set
        End Property
    #End Region

    End Class
End Namespace
