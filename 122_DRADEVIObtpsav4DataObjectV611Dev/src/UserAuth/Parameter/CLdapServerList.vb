' Holds the user-authentication parameters of a device configuration, ranging from LDAP server and
' user settings to middle-server input controls, pattern selections and print authentication. Each
' class keeps its values mostly as strings and gives every field a non-null default in its
' constructor. The classes are shaped for System.Xml.Serialization through XmlType, XmlElement and
' XmlIgnore attributes. Every class offers Copy, which builds a new instance and duplicates nested
' objects through their own Copy, and an Overloads Equals taking its own type that compares field
' by field and returns False at the first difference. The two collection classes wrap
' CollectionBase with typed members and copy and compare their items in order.
Namespace UserAuth.Parameter

    ''' <summary>
    ''' Serialized under the XML type name LdapServerInfo. Every setting, including the ports, the
    ''' timeout and the SSL flag, is kept as text, so no numeric range is checked here; up to three
    ''' search base and scope pairs can be held.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="LdapServerInfo")>
    Public Class CLdapServerInfo
        'ノード定義
        Private myServerAddress As String      'サーバーアドレス
        ''' <summary>
        ''' Expected to hold text that CBool accepts, such as the "True" or "False" that IsSslOn
        ''' writes; other text makes IsSslOn and Equals throw InvalidCastException.
        ''' </summary>
        Private mySslOn As String              'SSL設定
        ''' <summary>
        ''' PortNo and SslPortNo are both kept whatever SslOn says; nothing in this class chooses
        ''' between them.
        ''' </summary>
        Private myPortNo As String             'ポート番号
        Private mySslPortNo As String              'SSLポート番号
        Private myAuthenticationMethod As String   '認証方式
        ''' <summary>
        ''' Timeout is text as well, starting at "60"; nothing here parses it.
        ''' </summary>
        Private myTimeOut As String                'タイムアウト
        Private mySearchBase As String             'その他（ベース）
        Private mySearchRange As String            '適用範囲
        ''' <summary>
        ''' The second and third search base and scope pairs follow the same rules as SearchBase and
        ''' SearchRange, including Equals ignoring the scope while the base is empty.
        ''' </summary>
        Private mySearchBase2 As String
        Private mySearchRange2 As String
        Private mySearchBase3 As String
        Private mySearchRange3 As String
        ''' <summary>
        ''' Starts empty and is compared exactly in Equals, unlike the three scopes.
        ''' </summary>
        Private mySearchAttribute As String
        ''' <summary>
        ''' Nested object created in the constructor; Copy and Equals call into it, so it must not
        ''' be replaced with Nothing.
        ''' </summary>
        Private mySearchAttributeAuth As CSearchAttributeAuth
        Private myServerKind As String

        ''' <summary>
        ''' Values expected in AuthenticationMethod; the constructor picks Sasl.
        ''' </summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_Sasl As String = "Sasl"

        ''' <summary>
        ''' Values expected in the three SearchRange properties; the constructor sets all three to
        ''' SubTree.
        ''' </summary>
        Public Const SubTree As String = "EntireTree"
        Public Const OneLevel As String = "OneHierarchy"

        ''' <summary>
        ''' Values expected in ServerKind; the constructor starts it at ServerKind_Other.
        ''' </summary>
        Public Const ServerKind_Other As String = "Other"
        Public Const ServerKind_WinServer As String = "WinServer"

        ''' <summary>
        ''' Gives every field a non-null default so that Copy and Equals, which call methods on
        ''' these values, work on a fresh instance: SSL off, ports 389 and 636, SASL, a timeout of
        ''' 60, and empty search bases with whole-tree scope.
        ''' </summary>
        Public Sub New()

            myServerAddress = ""
            mySslOn = "False"
            myPortNo = "389"
            mySslPortNo = "636"
            myAuthenticationMethod = AuthenticationMethod_Sasl
            myTimeOut = "60"
            mySearchBase = ""
            mySearchRange = SubTree
            mySearchBase2 = ""
            mySearchRange2 = SubTree
            mySearchBase3 = ""
            mySearchRange3 = SubTree
            mySearchAttribute = ""
            mySearchAttributeAuth = New CSearchAttributeAuth
            myServerKind = ServerKind_Other

        End Sub

        'サーバーアドレス
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        'SSL設定
        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal Value As String)
                mySslOn = Value
            End Set
        End Property

        'ポート番号
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        'SSLポート番号
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property
        '認証方式
        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal Value As String)
                myAuthenticationMethod = Value
            End Set
        End Property
        'タイムアウト
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
        'その他（ベース）
        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal Value As String)
                mySearchBase = Value
            End Set
        End Property
        '適用範囲
        Public Property SearchRange() As String
            Get
                Return mySearchRange
            End Get
            Set(ByVal Value As String)
                mySearchRange = Value
            End Set
        End Property
        Public Property SearchBase2() As String
            Get
                Return mySearchBase2
            End Get
            Set(ByVal Value As String)
                mySearchBase2 = Value
            End Set
        End Property
        Public Property SearchRange2() As String
            Get
                Return mySearchRange2
            End Get
            Set(ByVal Value As String)
                mySearchRange2 = Value
            End Set
        End Property
        Public Property SearchBase3() As String
            Get
                Return mySearchBase3
            End Get
            Set(ByVal Value As String)
                mySearchBase3 = Value
            End Set
        End Property
        Public Property SearchRange3() As String
            Get
                Return mySearchRange3
            End Get
            Set(ByVal Value As String)
                mySearchRange3 = Value
            End Set
        End Property
        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal Value As String)
                mySearchAttribute = Value
            End Set
        End Property

        Public Property SearchAttributeAuth() As CSearchAttributeAuth
            Get
                Return mySearchAttributeAuth
            End Get
            Set(ByVal Value As CSearchAttributeAuth)
                mySearchAttributeAuth = Value
            End Set
        End Property
        Public Property ServerKind() As String
            Get
                Return myServerKind
            End Get
            Set(ByVal Value As String)
                myServerKind = Value
            End Set
        End Property

        ''' <summary>
        ''' Boolean view over the SslOn text, excluded from XML so that only SslOn is written.
        ''' Reading converts with CBool, so "True", "false" or a numeric string such as "0" are
        ''' accepted, while other text throws InvalidCastException. Writing stores CStr of the
        ''' value, which is "True" or "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property IsSslOn() As Boolean
            Get
                Return CBool(mySslOn)
            End Get
            Set(ByVal Value As Boolean)
                mySslOn = CStr(Value)
            End Set
        End Property


        ''' <summary>
        ''' Builds an independent instance. Strings are assigned directly because they cannot change
        ''' in place, and SearchAttributeAuth is duplicated through its own Copy, so edits to the
        ''' copy's nested object do not reach the original.
        ''' </summary>
        Public Function Copy() As CLdapServerInfo
            Dim _retObj As New CLdapServerInfo
            With _retObj
                .ServerAddress = Me.ServerAddress
                .SslOn = Me.SslOn
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .AuthenticationMethod = Me.AuthenticationMethod
                .TimeOut = Me.TimeOut
                .SearchBase = Me.SearchBase
                .SearchRange = Me.SearchRange
                .SearchBase2 = Me.SearchBase2
                .SearchRange2 = Me.SearchRange2
                .SearchBase3 = Me.SearchBase3
                .SearchRange3 = Me.SearchRange3
                .SearchAttribute = Me.SearchAttribute
                ' Called on Me.SearchAttributeAuth, so that object must be non-null, although its
                ' setter accepts Nothing.
                .SearchAttributeAuth = Me.SearchAttributeAuth.Copy
                .ServerKind = Me.ServerKind
            End With
            Return _retObj
        End Function

        ''' <summary>
        ''' Compares setting by setting and stops at the first difference. objInfo must not be
        ''' Nothing, and Me's string properties must be non-null because Equals is called on them; a
        ''' Nothing on objInfo's side simply compares unequal. String comparison is ordinal and
        ''' case-sensitive. As an Overloads taking CLdapServerInfo, it is reached only when the
        ''' argument is typed as such; Object-typed calls go to Equals(Object) instead.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLdapServerInfo) As Boolean
            With objInfo
                If Not Me.ServerAddress.Equals(.ServerAddress) Then
                    Return False
                End If
                ' SSL is compared as Booleans rather than as text, so "True" and "true" match;
                ' both sides must be convertible by CBool.
                If Not Me.IsSslOn = .IsSslOn Then
                    Return False
                End If
                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If
                If Not Me.SslPortNo.Equals(.SslPortNo) Then
                    Return False
                End If
                If Not Me.AuthenticationMethod.Equals(.AuthenticationMethod) Then
                    Return False
                End If
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
                If Not Me.SearchBase.Equals(.SearchBase) Then
                    Return False
                End If
                ' A differing scope only counts when a search base is set. SearchBase has already
                ' been found equal, so this is one test: two empty bases with EntireTree and
                ' OneHierarchy still compare equal, while base "ou=a" with those two scopes
                ' returns False.
                If Not Me.SearchRange.Equals(.SearchRange) Then
                    If Not String.IsNullOrEmpty(.SearchBase) OrElse _
                        Not String.IsNullOrEmpty(Me.SearchBase) Then
                        Return False
                    End If
                End If
                If Not Me.SearchBase2.Equals(.SearchBase2) Then
                    Return False
                End If
                ' Same rule for the second pair: the scope matters only when SearchBase2 is
                ' non-empty.
                If Not Me.SearchRange2.Equals(.SearchRange2) Then
                    If Not String.IsNullOrEmpty(.SearchBase2) OrElse _
                        Not String.IsNullOrEmpty(Me.SearchBase2) Then
                        Return False
                    End If
                End If
                If Not Me.SearchBase3.Equals(.SearchBase3) Then
                    Return False
                End If
                ' Same rule for the third pair, keyed on SearchBase3.
                If Not Me.SearchRange3.Equals(.SearchRange3) Then
                    If Not String.IsNullOrEmpty(.SearchBase3) OrElse _
                        Not String.IsNullOrEmpty(Me.SearchBase3) Then
                        Return False
                    End If
                End If
                If Not Me.SearchAttribute.Equals(.SearchAttribute) Then
                    Return False
                End If
                ' The nested authentication-attribute settings are compared through their own
                ' Equals.
                If Not Me.SearchAttributeAuth.Equals(.SearchAttributeAuth) Then
                    Return False
                End If
                ' A different ServerKind is tolerated only when both sides are null or empty;
                ' after the failed Equals, that means one side is Nothing and the other "". A
                ' ServerKind of "" against "Other" returns False.
                If Not Me.ServerKind.Equals(.ServerKind) Then
                    If Not String.IsNullOrEmpty(.ServerKind) OrElse _
                        Not String.IsNullOrEmpty(Me.ServerKind) Then
                        Return False
                    End If
                End If


            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' LDAP login account serialized as LdapUser. The constructor starts all three fields empty so
    ''' that Copy and Equals can call into them.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="LdapUser")>
    Public Class CLdapUser
        'ノード定義
        Private myUser As String       'ユーザー
        Private myPassword As String   'パスワード
        Private myDomainName As String  'ドメイン

        Private Const COMMON_ON = "On"
        Private Const COMMON_OFF = "Off"

        ''' <summary>
        ''' CLdapUser コンストラクタ
        ''' </summary>
        Public Sub New()
            Me.myUser = ""
            Me.myPassword = ""
            Me.myDomainName = ""
        End Sub

        ''' <summary>
        ''' All three values are strings, so field-by-field assignment gives a fully independent
        ''' copy.
        ''' </summary>
        Public Function Copy() As CLdapUser
            Dim _retObj As New CLdapUser

            With _retObj
                .User = Me.User
                .Password = Me.Password
                .DomainName = Me.DomainName
            End With

            Return _retObj
        End Function

        ''' <summary>
        ''' オブジェクト比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:同一 False:差異あり</returns>
        Public Overloads Function Equals(ByVal objInfo As CLdapUser) As Boolean


            ' The password takes part in the comparison, so two users that differ only in password
            ' are unequal. objInfo must not be Nothing, and the comparison is ordinal, so "User"
            ' and "user" differ.
            With objInfo

                If Not Me.User.Equals(.User) Then
                    Return False
                End If

                If Not Me.Password.Equals(.Password) Then
                    Return False
                End If

                If Not Me.DomainName.Equals(.DomainName) Then
                    Return False
                End If

            End With

            Return True
        End Function

        'ユーザー
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property
        'パスワード
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        'ドメイン
        Public Property DomainName() As String
            Get
                Return myDomainName
            End Get
            Set(ByVal value As String)
                myDomainName = value
            End Set
        End Property

    End Class

''' <summary>
''' Link-button entry made of three text values, serialized in the
''' DataObjectV611.Device.UserAuth.Parameter XML namespace and started empty by the constructor.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.UserAuth.Parameter")> _
    Public Class CLinkButton
        Private myId As String
        Private myName As String
        Private myEntry As String


        Public Sub New()
            myId = ""
            myName = ""
            myEntry = ""
        End Sub

        Public Property Id() As String
            Get
                Return myId
            End Get
            Set(ByVal value As String)
                myId = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        ''' <summary>
        ''' All members are strings, so plain assignment yields an independent copy.
        ''' </summary>
        Public Function Copy() As CLinkButton
            Dim _retObj As New CLinkButton

            With _retObj
                .Id = Me.Id
                .Name = Me.Name
                .Entry = Me.Entry
            End With

            Return _retObj
        End Function

        ''' <summary>
        ''' Id, Name and Entry must all match exactly, ordinal and case-sensitive;
        ''' CLinkButtonList.Equals relies on this overload for each item. objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLinkButton) As Boolean

            With objInfo

                If Not Me.Id.Equals(.Id) Then
                    Return False
                End If

                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If

                If Not Me.Entry.Equals(.Entry) Then
                    Return False
                End If

            End With

            Return True
        End Function

    End Class

''' <summary>
''' Typed list of CLinkButton built on CollectionBase. Its members forward to the protected List, so
''' CollectionBase validation applies to every add, insert and replace.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.UserAuth.Parameter")> _
    Public Class CLinkButtonList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' The parameterless constructor lets XmlSerializer create the list before filling it.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' インデックス指定アクセス
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value>プロパティ</value>
        ''' <returns>プロパティ</returns>
        Default Public Property Item(ByVal index As Integer) As CLinkButton
            Get
                ' As the default property, this supports list(i); an index outside 0 to Count - 1
                ' throws ArgumentOutOfRangeException from the inner list.
                Return CType(List(index), CLinkButton)
            End Get
            Set(ByVal value As CLinkButton)
                ' Replacing an item also passes through CollectionBase validation, which rejects
                ' Nothing.
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 追加
        ''' </summary>
        ''' <param name="value">追加値</param>
        ''' <returns>インデックス</returns>
        Public Shadows Function Add(ByVal value As CLinkButton) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException, so every stored item is
            ' non-null for Copy and Equals. Returns the new item's position, which is Count - 1
            ' after the add.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' インデックス取得
        ''' </summary>
        ''' <param name="value">値</param>
        ''' <returns>インデックス</returns>
        Public Shadows Function IndexOf(ByVal value As CLinkButton) As Integer
            ' The inner list searches with Equals(Object), not the typed Equals(CLinkButton)
            ' overload; returns -1 when nothing matches.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 挿入
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <param name="value">値</param>
        Public Shadows Sub Insert(ByVal index As Integer, ByVal value As CLinkButton)
            ' index may equal Count to append; anything beyond that throws
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除
        ''' </summary>
        ''' <param name="value">削除値</param>
        Public Shadows Sub Remove(ByVal value As CLinkButton)
            ' Goes through CollectionBase, which raises ArgumentException when the value is not
            ' found rather than ignoring it. Matching uses Equals(Object).
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 検索
        ''' </summary>
        ''' <param name="value">検索値</param>
        ''' <returns>True:存在する False：存在しない</returns>
        Public Shadows Function Contains(ByVal value As CLinkButton) As Boolean
            ' Like IndexOf, this matches through Equals(Object) rather than the typed overload.
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Deep copy: each item is duplicated with its own Copy in the same order, so the new list
        ''' shares no CLinkButton with this one. An empty list gives an empty list.
        ''' </summary>
        Public Function Copy() As CLinkButtonList
            Dim _clone As New CLinkButtonList

            Dim index As Integer
            For index = 0 To Me.Count - 1 Step +1
                _clone.Add(DirectCast(Me.Item(index).Copy, CLinkButton))
            Next
            Return _clone
        End Function

        ''' <summary>
        ''' Order-sensitive comparison after a Nothing check and a count check. [A, B] against [B,
        ''' A] is False even though the items are the same, and two empty lists are equal. Each pair
        ''' goes through the typed CLinkButton.Equals, called on objInfo's item with Me's item as
        ''' the argument.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLinkButtonList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If Not objInfo.Count = Me.Count Then
                Return False
            End If


            Dim index As Integer
            For index = 0 To Me.Count - 1 Step +1
                If Not objInfo.Item(index).Equals(Me.Item(index)) Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class

''' <summary>
''' Title plus a CExtensionSetting. Copy and Equals delegate to the nested setting's own Copy and
''' Equals, so that object must stay non-null, which the constructor ensures.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.UserAuth.Parameter")> _
    Public Class CMiddleServerAuthentication
        Private myTitle As String
        Private myExtensionSetting As CExtensionSetting

        Public Sub New()
            myTitle = ""
            myExtensionSetting = New CExtensionSetting()
        End Sub

        Public Property Title() As String
            Get
                Return myTitle
            End Get
            Set(ByVal value As String)
                myTitle = value
            End Set
        End Property


        Public Property ExtensionSetting() As CExtensionSetting
            Get
                Return myExtensionSetting
            End Get
            Set(ByVal value As CExtensionSetting)
                myExtensionSetting = value
            End Set
        End Property


        ''' <summary>
        ''' ExtensionSetting is duplicated through its own Copy, so the copy does not share it with
        ''' the original.
        ''' </summary>
        Public Function Copy() As CMiddleServerAuthentication
            Dim _retObj As New CMiddleServerAuthentication

            With _retObj
                .Title = Me.Title
                .ExtensionSetting = Me.ExtensionSetting.Copy()
            End With

            Return _retObj
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Title is compared ordinally before the nested
        ''' ExtensionSetting.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerAuthentication) As Boolean

            With objInfo
                If Not Me.Title.Equals(.Title) Then
                    Return False
                End If
                If Not Me.ExtensionSetting.Equals(.ExtensionSetting) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

''' <summary>
''' Describes one middle-server input field: identifying text plus one holder for each control kind.
''' Type and EditType are free text here, and nothing in this class picks which holder is used. Copy
''' and Equals call into all nine holders, so each must stay non-null; the setters accept Nothing.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.UserAuth.Parameter")> _
    Public Class CMiddleServerControl
        Private myName As String
        Private myCustomName As String
        Private myMessage As String
        Private myId As String
        Private myEditType As String
        Private myType As String
        ''' <summary>
        ''' StringControl uses CStringInputControl, while the layer and search strings below use
        ''' CStringControl.
        ''' </summary>
        Private myStringControl As CStringInputControl
        Private myNumericControl As CNumericControl
        Private myToggleControl As CToggleControl
        Private myDateAndTimeControl As CDateAndTimeControl
        Private myTextControl As CTextControl
        Private myStaticSelectionControl As CStaticSelectionControl
        Private myStaticMultipleSelectionControl As CStaticMultipleSelectionControl
        Private myLayerStringControl As CStringControl
        Private mySearchStringControl As CStringControl

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Public Property CustomName() As String
            Get
                Return myCustomName
            End Get
            Set(ByVal value As String)
                myCustomName = value
            End Set
        End Property

        Public Property Message() As String
            Get
                Return myMessage
            End Get
            Set(ByVal value As String)
                myMessage = value
            End Set
        End Property

        Public Property Id() As String
            Get
                Return myId
            End Get
            Set(ByVal value As String)
                myId = value
            End Set
        End Property

        Public Property EditType() As String
            Get
                Return myEditType
            End Get
            Set(ByVal value As String)
                myEditType = value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property StringControl() As CStringInputControl
            Get
                Return myStringControl
            End Get
            Set(ByVal value As CStringInputControl)
                myStringControl = value
            End Set
        End Property

        Public Property NumericControl() As CNumericControl
            Get
                Return myNumericControl
            End Get
            Set(ByVal value As CNumericControl)
                myNumericControl = value
            End Set
        End Property

        Public Property ToggleControl() As CToggleControl
            Get
                Return myToggleControl
            End Get
            Set(ByVal value As CToggleControl)
                myToggleControl = value
            End Set
        End Property

        Public Property DateAndTimeControl() As CDateAndTimeControl
            Get
                Return myDateAndTimeControl
            End Get
            Set(ByVal value As CDateAndTimeControl)
                myDateAndTimeControl = value
            End Set
        End Property

        Public Property TextControl() As CTextControl
            Get
                Return myTextControl
            End Get
            Set(ByVal value As CTextControl)
                myTextControl = value
            End Set
        End Property

        Public Property StaticSelectionControl() As CStaticSelectionControl
            Get
                Return myStaticSelectionControl
            End Get
            Set(ByVal value As CStaticSelectionControl)
                myStaticSelectionControl = value
            End Set
        End Property

        Public Property StaticMultipleSelectionControl() As CStaticMultipleSelectionControl
            Get
                Return myStaticMultipleSelectionControl
            End Get
            Set(ByVal value As CStaticMultipleSelectionControl)
                myStaticMultipleSelectionControl = value
            End Set
        End Property

        Public Property LayerStringControl() As CStringControl
            Get
                Return myLayerStringControl
            End Get
            Set(ByVal value As CStringControl)
                myLayerStringControl = value
            End Set
        End Property

        Public Property SearchStringControl() As CStringControl
            Get
                Return mySearchStringControl
            End Get
            Set(ByVal value As CStringControl)
                mySearchStringControl = value
            End Set
        End Property

        ''' <summary>
        ''' Empty strings and freshly created holders mean a new instance can be copied or compared
        ''' without meeting Nothing.
        ''' </summary>
        Public Sub New()
            myName = ""
            myCustomName = ""
            myMessage = ""
            myId = ""
            myEditType = ""
            myType = ""
            myStringControl = New CStringInputControl()
            myNumericControl = New CNumericControl()
            myToggleControl = New CToggleControl()
            myDateAndTimeControl = New CDateAndTimeControl()
            myTextControl = New CTextControl()
            myStaticSelectionControl = New CStaticSelectionControl()
            myStaticMultipleSelectionControl = New CStaticMultipleSelectionControl()
            myLayerStringControl = New CStringControl()
            mySearchStringControl = New CStringControl()
        End Sub

        ''' <summary>
        ''' Duplicates all nine control holders through their own Copy methods, so the new control
        ''' shares no nested object with this one.
        ''' </summary>
        Public Function Copy() As CMiddleServerControl
            Dim _retObj As New CMiddleServerControl

            With _retObj
                .Name = Me.Name
                .CustomName = Me.CustomName
                .Message = Me.Message
                .Id = Me.Id
                .EditType = Me.EditType
                .Type = Me.Type
                .StringControl = Me.StringControl.Copy()
                .NumericControl = Me.NumericControl.Copy()
                .ToggleControl = Me.ToggleControl.Copy()
                .DateAndTimeControl = Me.DateAndTimeControl.Copy()
                .TextControl = Me.TextControl.Copy()
                .StaticSelectionControl = Me.StaticSelectionControl.Copy()
                .StaticMultipleSelectionControl = Me.StaticMultipleSelectionControl.Copy()
                .LayerStringControl = Me.LayerStringControl.Copy()
                .SearchStringControl = Me.SearchStringControl.Copy()
            End With

            Return _retObj
        End Function

        ''' <summary>
        ''' Checks the six strings, then each holder through its own Equals in declaration order,
        ''' returning False at the first mismatch. All nine holders are compared whatever Type
        ''' holds. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerControl) As Boolean

            With objInfo
                If (Not Me.Name.Equals(.Name)) Then
                    Return False
                End If
                If (Not Me.CustomName.Equals(.CustomName)) Then
                    Return False
                End If
                If (Not Me.Message.Equals(.Message)) Then
                    Return False
                End If
                If (Not Me.Id.Equals(.Id)) Then
                    Return False
                End If
                If (Not Me.EditType.Equals(.EditType)) Then
                    Return False
                End If
                If (Not Me.Type.Equals(.Type)) Then
                    Return False
                End If
                If (Not Me.StringControl.Equals(.StringControl)) Then
                    Return False
                End If
                If (Not Me.NumericControl.Equals(.NumericControl)) Then
                    Return False
                End If
                If (Not Me.ToggleControl.Equals(.ToggleControl)) Then
                    Return False
                End If
                If (Not Me.DateAndTimeControl.Equals(.DateAndTimeControl)) Then
                    Return False
                End If
                If (Not Me.TextControl.Equals(.TextControl)) Then
                    Return False
                End If
                If (Not Me.StaticSelectionControl.Equals(.StaticSelectionControl)) Then
                    Return False
                End If
                If (Not Me.StaticMultipleSelectionControl.Equals(.StaticMultipleSelectionControl)) Then
                    Return False
                End If
                If (Not Me.LayerStringControl.Equals(.LayerStringControl)) Then
                    Return False
                End If
                If (Not Me.SearchStringControl.Equals(.SearchStringControl)) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' NTLM domain setting serialized as NtlmInfo. It holds a single string, so Copy and Equals
    ''' reduce to that string.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="NtlmInfo")> _
    Public Class CNtlmInfo
        Private myNtlmDomain As String

        Public Sub New()
            myNtlmDomain = ""
        End Sub

        Public Property NtlmDomain As String
            Get
                Return myNtlmDomain
            End Get
            Set(value As String)
                myNtlmDomain = value
            End Set
        End Property

        ''' <summary>
        ''' Returns a new instance with the same domain text; there is nothing nested to duplicate.
        ''' </summary>
        Public Function Copy() As CNtlmInfo
            Dim _retObj As New CNtlmInfo

            With _retObj
                .NtlmDomain = Me.NtlmDomain
            End With

            Return _retObj
        End Function

        ''' <summary>
        ''' The domain comparison is ordinal and case-sensitive, so "CORP" and "corp" differ.
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNtlmInfo) As Boolean

            With objInfo

                If Not Me.NtlmDomain.Equals(.NtlmDomain) Then
                    Return False
                End If

            End With

            Return True
        End Function

    End Class


''' <summary>
''' Numeric field settings held as text. Nothing is parsed here, so Min and Max are not checked
''' against Value or against each other.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.UserAuth.Parameter")> _
    Public Class CNumericControl
        Private myValue As String
        Private myDisplayType As String
        Private myMin As String
        Private myMax As String


        Public Sub New()
            myValue = ""
            myDisplayType = ""
            myMin = ""
            myMax = ""
        End Sub

        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal value As String)
                myValue = value
            End Set
        End Property

        Public Property DisplayType() As String
            Get
                Return myDisplayType
            End Get
            Set(ByVal value As String)
                myDisplayType = value
            End Set
        End Property

        Public Property Min() As String
            Get
                Return myMin
            End Get
            Set(ByVal value As String)
                myMin = value
            End Set
        End Property

        Public Property Max() As String
            Get
                Return myMax
            End Get
            Set(ByVal value As String)
                myMax = value
            End Set
        End Property

        ''' <summary>
        ''' All four values are strings, so plain assignment gives an independent copy.
        ''' </summary>
        Public Function Copy() As CNumericControl
            Dim _retObj As New CNumericControl

            With _retObj
                .Value = Me.Value
                .DisplayType = Me.DisplayType
                .Min = Me.Min
                .Max = Me.Max
            End With

            Return _retObj
        End Function

        ''' <summary>
        ''' Compares text, not numbers: a Value of "5" against "05", or a Max of "10" against
        ''' "10.0", counts as a difference.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNumericControl) As Boolean

            With objInfo

                If Not Me.Value.Equals(.Value) Then
                    Return False
                End If

                If Not Me.DisplayType.Equals(.DisplayType) Then
                    Return False
                End If

                If Not Me.Min.Equals(.Min) Then
                    Return False
                End If

                If Not Me.Max.Equals(.Max) Then
                    Return False
                End If

            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' Typed CollectionBase list of CPatternSetting serialized as PatternList. Its members behave
    ''' like those of CLinkButtonList, forwarding to the protected inner list.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="PatternList")>
    Public Class CPatternList
        Inherits System.Collections.CollectionBase

        Public Sub New()
        End Sub

        ''' <summary>
        ''' インデックス指定アクセス
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value>プロパティ</value>
        ''' <returns>プロパティ</returns>
        Default Public Property Item(ByVal index As Integer) As CPatternSetting
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' inner list.
                Return CType(List(index), CPatternSetting)
            End Get
            Set(ByVal value As CPatternSetting)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 追加
        ''' </summary>
        ''' <param name="value">追加値</param>
        ''' <returns>インデックス</returns>
        Public Shadows Function Add(ByVal value As CPatternSetting) As Integer
            ' CollectionBase rejects Nothing, so every stored pattern is non-null for Copy and
            ' Equals.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' インデックス取得
        ''' </summary>
        ''' <param name="value">値</param>
        ''' <returns>インデックス</returns>
        Public Shadows Function IndexOf(ByVal value As CPatternSetting) As Integer
            ' Searches with Equals(Object), not the typed CPatternSetting.Equals; returns -1 when
            ' nothing matches.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 挿入
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <param name="value">値</param>
        Public Shadows Sub Insert(ByVal index As Integer, ByVal value As CPatternSetting)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除
        ''' </summary>
        ''' <param name="value">削除値</param>
        Public Shadows Sub Remove(ByVal value As CPatternSetting)
            ' Raises ArgumentException through CollectionBase when the value is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 検索
        ''' </summary>
        ''' <param name="value">検索値</param>
        ''' <returns>True:存在する False：存在しない</returns>
        Public Shadows Function Contains(ByVal value As CPatternSetting) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Each pattern is copied through CPatternSetting.Copy in the same order, so the lists
        ''' share no items.
        ''' </summary>
        Public Function Copy() As CPatternList
            Dim _clone As New CPatternList

            Dim index As Integer
            For index = 0 To Me.Count - 1 Step +1
                _clone.Add(DirectCast(Me.Item(index).Copy, CPatternSetting))
            Next
            Return _clone
        End Function

        ''' <summary>
        ''' Equal only when both lists have the same count and matching Group1 to Group3 at each
        ''' index; the same patterns in another order compare unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPatternList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If Not objInfo.Count = Me.Count Then
                Return False
            End If


            Dim index As Integer
            For index = 0 To Me.Count - 1 Step +1
                If Not objInfo.Item(index).Equals(Me.Item(index)) Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class

    ''' <summary>
    ''' One pattern row of three group strings, each serialized under an element named like its
    ''' property; all three start empty.
    ''' </summary>
    Public Class CPatternSetting

        Private myGroup1 As String
        Private myGroup2 As String
        Private myGroup3 As String

        Public Sub New()
            myGroup1 = ""
            myGroup2 = ""
            myGroup3 = ""
        End Sub

        ''' <summary>
        ''' The element name is pinned to Group1, so renaming the property alone would not change
        ''' the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(ElementName:="Group1")> _
        Public Property Group1 As String
            Get
                Return myGroup1
            End Get
            Set(value As String)
                myGroup1 = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(ElementName:="Group2")> _
        Public Property Group2 As String
            Get
                Return myGroup2
            End Get
            Set(value As String)
                myGroup2 = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(ElementName:="Group3")> _
        Public Property Group3 As String
            Get
                Return myGroup3
            End Get
            Set(value As String)
                myGroup3 = value
            End Set
        End Property

        ''' <summary>
        ''' Plain assignment gives an independent copy because all three groups are strings.
        ''' </summary>
        Public Function Copy() As CPatternSetting
            Dim _retObj As New CPatternSetting

            With _retObj
                .Group1 = Me.Group1
                .Group2 = Me.Group2
                .Group3 = Me.Group3
            End With

            Return _retObj
        End Function

        ''' <summary>
        ''' All three groups must match exactly, ordinal and case-sensitive. objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPatternSetting) As Boolean

            With objInfo

                If Not Me.Group1.Equals(.Group1) Then
                    Return False
                End If
                If Not Me.Group2.Equals(.Group2) Then
                    Return False
                End If
                If Not Me.Group3.Equals(.Group3) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' Chooses a pattern for copy and for scan. The Select_ constants are the expected values, but
    ''' nothing here checks assigned text against them.
    ''' </summary>
    Public Class CPatternSettingSelect

        Private myCopy As String
        Private myScan As String
        Public Const Select_Full As String = "Full"
        Public Const Select_Standard As String = "Standard"
        Public Const Select_Basic As String = "Basic"
        Public Const Select_Custom1 As String = "Custom1"
        Public Const Select_Custom2 As String = "Custom2"
        Public Const Select_Custom3 As String = "Custom3"

        ''' <summary>
        ''' Both selections start at Select_Basic.
        ''' </summary>
        Public Sub New()
            myCopy = Select_Basic
            myScan = Select_Basic
        End Sub

        ''' <summary>
        ''' Serialized under the element name Copy, which the property itself cannot use because the
        ''' class already has a Copy method.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(ElementName:="Copy")> _
        Public Property ForCopy As String
            Get
                Return myCopy
            End Get
            Set(value As String)
                myCopy = value
            End Set
        End Property

        Public Property Scan As String
            Get
                Return myScan
            End Get
            Set(value As String)
                myScan = value
            End Set
        End Property

        Public Function Copy() As CPatternSettingSelect
            Dim _retObj As New CPatternSettingSelect

            With _retObj
                .ForCopy = Me.ForCopy
                .Scan = Me.Scan
            End With

            Return _retObj
        End Function

        ''' <summary>
        ''' Both selections are compared as exact text, so "Basic" and "basic" differ. objInfo must
        ''' not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPatternSettingSelect) As Boolean

            With objInfo

                If Not Me.ForCopy.Equals(.ForCopy) Then
                    Return False
                End If
                If Not Me.Scan.Equals(.Scan) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' Print easy-authentication settings: an on/off switch stored as text, a nested server
    ''' setting, and an edit flag kept out of XML.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="PrintEasyAuthentication")>
    Public Class CPrintEasyAuthentication
        Private myEnable As String
        Private myServerSetting As CPrintEasyAuthServerSetting
        ''' <summary>
        ''' Starts at NotRegistered. Copy carries it over, but Equals and serialization ignore it.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag


        ''' <summary>
        ''' The only two values that IsEnable writes; the constructor starts Enable at Off.
        ''' </summary>
        Private Const COMMON_ON = "On"
        Private Const COMMON_OFF = "Off"


        ''' <summary>
        ''' Raw text behind IsEnable. Setting it directly can store other text, which IsEnable then
        ''' reads as False.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' The element name is pinned to ServerSetting, so the XML stays the same if the property
        ''' is renamed.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(ElementName:="ServerSetting")> _
        Public Property ServerSetting() As CPrintEasyAuthServerSetting
            Get
                Return Me.myServerSetting
            End Get
            Set(ByVal Value As CPrintEasyAuthServerSetting)
                Me.myServerSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Switch off, a fresh server setting so that Copy and Equals can call into it, and a
        ''' NotRegistered edit state.
        ''' </summary>
        Public Sub New()
            myEnable = COMMON_OFF
            myServerSetting = New CPrintEasyAuthServerSetting()
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' Carries EditFlag along, so a copy reports the same IsError and IsEdited results as the
        ''' original.
        ''' </summary>
        Public Function Copy() As CPrintEasyAuthentication
            Dim _retObj As New CPrintEasyAuthentication

            With _retObj
                .Enable = Me.Enable
                .ServerSetting = Me.ServerSetting.Copy()
                .EditFlag = Me.EditFlag
            End With

            Return _retObj
        End Function

        ''' <summary>
        ''' EditFlag is not compared, so two objects with equal settings match even when one is
        ''' marked as in error or modified. Enable is compared as text, so "On" against "on" is a
        ''' difference; objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintEasyAuthentication) As Boolean

            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.ServerSetting.Equals(.ServerSetting) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' Boolean view of Enable, kept out of XML. Reading first replaces a null or empty Enable
        ''' with Off, so even a read can change the stored value. After that, only the exact text On
        ''' gives True, so "on" or "ON" read as False. Writing stores On or Off.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                If String.IsNullOrEmpty(Me.myEnable) Then
                    Me.myEnable = COMMON_OFF
                End If

                If Me.myEnable.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myEnable = COMMON_ON
                Else
                    Me.myEnable = COMMON_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' True only for OnError and OnErrorDuplicate; every other flag, including the default
        ''' NotRegistered, gives False.
        ''' </summary>
        Public Function IsError() As Boolean

            Select Case Me.myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' True only for Modified; the empty Case Else falls through to the final Return False, so
        ''' NotRegistered and both error flags give False.
        ''' </summary>
        Public Function IsEdited() As Boolean

            Select Case Me.myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
            End Select

            Return False

        End Function

    End Class

End Namespace
