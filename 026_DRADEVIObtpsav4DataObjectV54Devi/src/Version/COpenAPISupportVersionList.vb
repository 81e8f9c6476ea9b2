' Models OpenAPI and WSDL version data for XML serialization. COpenAPISupportVersion pairs an
' implemented version with a protocol version, COpenAPISupportVersionList keeps those pairs in
' order, and COpenAPIVersionInf wraps one such list. CWsdl pairs an enable flag with a
' CWsdlVersion holding major and minor text. Each constructor creates its nested objects or empty
' strings, so Copy and Equals can run on a new instance. Copy rebuilds the tree top-down through
' each child's Copy, and Equals walks it the same way, returning False at the first differing
' field.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common

Namespace Version

    <Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.Version")> _
    Public Class COpenAPISupportVersion

        ''' <summary>OpenAPI対応バージョン</summary>
        Private myImplementVersion As CCommonImplementVersion

        ''' <summary>プロトコルバージョン</summary>
        Private myProtocolVersion As CCommonVersion

        ''' <summary>
        ''' Both parts are created here because Copy and Equals call into them unconditionally.
        ''' </summary>
        Public Sub New()
            myImplementVersion = New CCommonImplementVersion
            myProtocolVersion = New CCommonVersion
        End Sub

        Public Function Copy() As COpenAPISupportVersion
            Dim tObj As New COpenAPISupportVersion
            With tObj
                ' Each part is rebuilt through its own Copy, so the new pair does not reuse this
                ' instance's fields.
                .ImplementVersion = ImplementVersion.Copy
                .ProtocolVersion = ProtocolVersion.Copy
            End With
            Return tObj
        End Function

        Public Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean
            With objInfo
                ' The implemented version is checked before the protocol version. The argument is
                ' not tested for Nothing, so callers must pass a real instance.
                If Me.ImplementVersion.Equals(.ImplementVersion) = False Then Return False
                If Me.ProtocolVersion.Equals(.ProtocolVersion) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>OpenAPI対応バージョン</summary>
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal Value As CCommonImplementVersion)
                myImplementVersion = Value
            End Set
        End Property

        ''' <summary>プロトコルバージョン</summary>
        Public Property ProtocolVersion() As CCommonVersion
            Get
                Return myProtocolVersion
            End Get
            Set(ByVal Value As CCommonVersion)
                myProtocolVersion = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' This is an ordered, typed wrapper over CollectionBase; the indexer casts each stored item
    ''' back to COpenAPISupportVersion.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.Version")> _
    Public Class COpenAPISupportVersionList
        Inherits CollectionBase

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''インデクサ
        Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
            Get
                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the
                ' inner list.
                Return CType(List.Item(index), COpenAPISupportVersion)
            End Get
            Set(ByVal Value As COpenAPISupportVersion)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' コレクションに要素を追加する
        ''' </summary>
        ''' <param name="value">追加する要素</param>
        Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
            ' This returns the index of the new element, which equals the Count before the call.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' コレクション内の要素のインデックスを取得する
        ''' </summary>
        ''' <param name="value">検索する要素</param>
        ''' <returns>要素のインデックス</returns>
        Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
            ' IndexOf, Remove and Contains search with Equals(Object), which
            ' COpenAPISupportVersion does not override. They therefore find the same instance, not
            ' an equal copy.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' コレクションに要素を挿入する
        ''' </summary>
        ''' <param name="index">挿入するインデックス</param>
        ''' <param name="value">挿入する要素</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' コレクションから指定した要素を削除する
        ''' </summary>
        ''' <param name="value">削除する要素</param>
        Public Sub Remove(ByVal value As COpenAPISupportVersion)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' コレクションに含まれる要素があるかどうかチェックする
        ''' </summary>
        ''' <param name="value">検索する要素</param>
        ''' <returns>要素があればTrue</returns>
        Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
            Return List.Contains(value)
        End Function


        ''' <summary>
        ''' コレクションをコピーする
        ''' </summary>
        Public Function Copy() As COpenAPISupportVersionList
            Dim tObjList As New COpenAPISupportVersionList()

            Dim intIdx As Integer
            ' Elements are cloned one by one in index order, and an empty list gives an empty
            ' copy.
            For intIdx = 0 To Me.Count - 1
                tObjList.Add(Me(intIdx).Copy)
            Next intIdx

            Return tObjList
        End Function

        ''' <summary>
        ''' 全てのパラメータが等しいなら"true"を返す
        ''' </summary>
        ''' <param name="objInfo">比較クラス</param>
        Public Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean
            ' Unlike the single-object Equals methods, this method handles Nothing and returns
            ' False for it.
            If objInfo Is Nothing Then Return False
            ' Lengths are compared first, so 1 pair against 2 pairs returns False without looking
            ' at any element.
            If objInfo.Count <> Me.Count Then Return False

            Dim intIdx As Integer
            For intIdx = 0 To Me.Count - 1
                ' The comparison is positional: equal pairs in swapped order make the lists
                ' unequal.
                If objInfo(intIdx).Equals(Me.Item(intIdx)) = False Then Return False
            Next intIdx

            Return True
        End Function

    End Class


    <Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.Version")> _
    Public Class COpenAPIVersionInf

        ''' <summary>OpenAPI</summary>
        Private mySupportVersion As COpenAPISupportVersionList

        ''' <summary>OpenAPI</summary>
        Public Property SupportVersion() As COpenAPISupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal Value As COpenAPISupportVersionList)
                mySupportVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' The list is created here so that Copy and Equals always find one on a new instance.
            mySupportVersion = New COpenAPISupportVersionList
        End Sub

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        Public Function Copy() As COpenAPIVersionInf
            Dim tObj As New COpenAPIVersionInf

            With tObj
                .SupportVersion = SupportVersion.Copy
            End With

            Return tObj
        End Function

        ''' <summary>
        ''' 全てのパラメータが等しいなら"true"を返す
        ''' </summary>
        ''' <param name="objInfo">比較クラス</param>
        Public Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean
            With objInfo
                ' This defers entirely to the list comparison, which checks the count first and
                ' then each pair in order.
                If Me.SupportVersion.Equals(.SupportVersion) = False Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Wsdlクラス
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.Version")> _
    Public Class CWsdl

        ''' <summary> 有効フラグ(On/Off) </summary>
        Private myEnable As String

        ''' <summary>バージョン情報</summary>
        Private myVersion As CWsdlVersion

        ''' <summary> 有効フラグ(On/Off) </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>バージョン情報</summary>
        Public Property Version() As CWsdlVersion
            Get
                Return Me.myVersion
            End Get
            Set(ByVal Value As CWsdlVersion)
                myVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Enable starts as an empty string so Enable.Equals works before any value is
            ' assigned. No On/Off constraint is enforced on what is stored later.
            myEnable = ""
            myVersion = New CWsdlVersion
        End Sub

        ''' <summary>
        ''' コピーを作成する(Me用独自処理)
        ''' </summary>
        Public Function Copy() As CWsdl

            Dim tObj As New CWsdl

            With tObj
                .Enable = Me.Enable
                ' The version is cloned, so changing the copy's Major or Minor leaves this
                ' instance as it was.
                .Version = Me.Version.Copy
            End With

            Return tObj

        End Function

        ''' <summary>
        ''' 全てのパラメータが等しいなら"true"を返す
        ''' </summary>
        ''' <param name="objInfo"> 比較クラス</param>
        Public Function Equals(ByVal objInfo As CWsdl) As Boolean

            With objInfo

                ' Enable is compared as text, including letter case, before the version is
                ' checked.
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Version.Equals(.Version) = False Then Return False

                Return True

            End With

        End Function

    End Class

    ''' <summary>
    ''' WsdlVersion
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.Version")> _
    Public Class CWsdlVersion

        ''' <summary> メジャーバージョン </summary>
        Private myMajor As String

        ''' <summary> マイナーバージョン </summary>
        Private myMinor As String

        ''' <summary> メジャーバージョン </summary>
        Public Property Major() As String
            Get
                Return myMajor
            End Get
            Set(ByVal Value As String)
                myMajor = Value
            End Set
        End Property

        ''' <summary> マイナーバージョン </summary>
        Public Property Minor() As String
            Get
                Return myMinor
            End Get
            Set(ByVal Value As String)
                myMinor = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Empty strings rather than Nothing let Equals call Major.Equals and Minor.Equals on a
            ' fresh instance.
            myMajor = ""
            myMinor = ""
        End Sub

        ''' <summary>
        ''' コピーを作成する(Me用独自処理)
        ''' </summary>
        Public Function Copy() As CWsdlVersion

            Dim tObj As New CWsdlVersion

            With tObj
                .Major = Me.Major
                .Minor = Me.Minor
            End With

            Return tObj

        End Function

        ''' <summary>
        ''' 全てのパラメータが等しいなら"true"を返す
        ''' </summary>
        ''' <param name="objInfo"> 比較クラス</param>
        Public Function Equals(ByVal objInfo As CWsdlVersion) As Boolean

            With objInfo

                ' Version parts are compared as text, so "1" and "01" differ.
                If Me.Major.Equals(.Major) = False Then Return False
                If Me.Minor.Equals(.Minor) = False Then Return False

                Return True

            End With

        End Function

    End Class

End Namespace
