' Holds user-authentication parameters as XML-serializable objects: link buttons and a typed list
' of them, middle-server authentication settings, a middle-server control that bundles one
' settings object per input kind, and numeric-input settings. Each class keeps its values in
' fields that start as empty strings or new nested objects, and exposes them as read/write
' properties with no checks. Copy builds a new instance and fills it property by property, calling
' Copy on nested objects and on each list element. Equals walks the same properties in the same
' order and stops at the first mismatch. The outer classes depend on the nested types' Copy and
' Equals, so a field added anywhere must be added to both methods.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter


    ''' <summary>LinkButtonクラス</summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CLinkButton
        ''' <summary>Id</summary>
        Private myId As String = ""
        ''' <summary>Name</summary>
        Private myName As String = ""
        ''' <summary>Entry</summary>
        Private myEntry As String = ""

        ''' <summary>Id</summary>
        Public Property Id() As String
            Get
                ' Id, Name and Entry start as empty strings rather than Nothing, so Copy and
                ' Equals can call string methods on a fresh instance; Equals expects each of them
                ' to hold a string.
                Return Me.myId
            End Get
            Set(ByVal value As String)
                Me.myId = value
            End Set
        End Property

        ''' <summary>Name</summary>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        ''' <summary>Entry</summary>
        Public Property Entry() As String
            Get
                Return Me.myEntry
            End Get
            Set(ByVal value As String)
                Me.myEntry = value
            End Set
        End Property

        ''' <summary>The class constructor creates a new instance of [CLinkButton].</summary>
        Public Sub New()

        End Sub

        ''' <summary>Creates a copy of this class.</summary>
        ''' <returns>A new instance, having same value of info.</returns>
        Public Function Copy() As CLinkButton
            'インスタンス生成
            Dim objAns As New CLinkButton

            ' Strings are immutable, so assigning them leaves the new instance independent of this
            ' one for all three values.
            With objAns
                .Id = Me.Id
                .Name = Me.Name
                .Entry = Me.Entry
            End With
            Return objAns
        End Function

        ''' <summary>Compares this class with another.</summary>
        ''' <param name="objInfo">the class to be compared.</param>
        ''' <returns>If equal to self content, True will be returned.</returns>
        Public Function Equals(ByVal objInfo As CLinkButton) As Boolean
            ' String.Equals compares ordinally and case-sensitively, so Name "Login" against
            ' "login" returns False. objInfo must not be Nothing, because its members are read
            ' directly through the With block.
            With objInfo
                'Id
                If Not Me.Id.Equals(.Id) Then Return False
                'Name
                If Not Me.Name.Equals(.Name) Then Return False
                'Entry
                If Not Me.Entry.Equals(.Entry) Then Return False
            End With
            ' Reached only when Id, Name and Entry all match; the first differing value returns
            ' False before later ones are checked.
            Return True
        End Function


    End Class


    ''' <summary>LinkButtonのリスト</summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CLinkButtonList
        Inherits CollectionBase

        ''' <summary>コンストラクタ</summary>
        Public Sub New()

        End Sub

        ''' <summary>インデクサ</summary>
        Default Public Property Item(ByVal index As Integer) As CLinkButton
            Get
                ' List is the CollectionBase's validated view. An index below 0, or at or above
                ' Count, raises ArgumentOutOfRangeException; otherwise the cast returns the stored
                ' CLinkButton.
                Return CType(List(index), CLinkButton)
            End Get
            Set(ByVal value As CLinkButton)
                ' Setting through List runs CollectionBase validation, which rejects Nothing with
                ' ArgumentNullException, as Add and Insert also do. The list therefore never holds
                ' a Nothing element, which Copy and Equals rely on when they call methods on each
                ' item.
                List(index) = value
            End Set
        End Property

        ''' <summary>列挙子の追加</summary>
        Public Function Add(ByVal value As CLinkButton) As Integer
            ' Returns the zero-based position of the appended item; on an empty list the first Add
            ' returns 0 and the next returns 1.
            Return (List.Add(value))
        End Function

        ''' <summary>IndexOf</summary>
        Public Function IndexOf(ByVal value As CLinkButton) As Integer
            ' IndexOf, Contains and Remove match through Object.Equals, and CLinkButton only
            ' overloads Equals without overriding it, so only the very same instance is found. A
            ' separate CLinkButton with identical Id, Name and Entry yields -1 here.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>列挙子の挿入</summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CLinkButton)
            ' index may range from 0 to Count; passing Count appends, and items at or after index
            ' move one place toward the end.
            List.Insert(index, value)
        End Sub

        ''' <summary>列挙子の削除</summary>
        Public Sub Remove(ByVal value As CLinkButton)
            ' CollectionBase raises ArgumentException when the instance is not in the list,
            ' matching by reference as IndexOf does.
            List.Remove(value)
        End Sub

        ''' <summary>列挙子の存在確認</summary>
        ''' <param name="value">存在を確認したい列挙子</param>
        ''' <returns>含まれていればTrue</returns>
        Public Function Contains(ByVal value As CLinkButton) As Boolean
            ' True only for the same instance; compare items with Equals to test by content.
            Return (List.Contains(value))
        End Function

        ''' <summary>クラスにあるデータのクローンを作成して返します</summary>
        ''' <returns>クラスのコピー</returns>
        Public Function Copy() As CLinkButtonList
            'インスタンスの生成
            Dim objKeyDevice As New CLinkButtonList

            'キー数分Addメソッド
            For Count As Integer = 0 To Me.Count - 1
                ' Each element goes through CLinkButton.Copy, so the new list holds new
                ' CLinkButton instances in the same order rather than the original references.
                objKeyDevice.Add(Me.Item(Count).Copy)
            Next

            ' An empty list yields an empty new list, since the loop runs zero times when Count is
            ' 0.
            Return objKeyDevice

        End Function
        ''' <summary>クラスのデータを比較して結果を返します</summary>
        ''' <param name="objInfo">比較するクラス</param>
        ''' <returns>データが一致すればTrue</returns>
        Public Function Equals(ByVal objInfo As CLinkButtonList) As Boolean

            ' Unlike the per-item Equals methods, this one accepts Nothing and reports it as
            ' unequal.
            If objInfo Is Nothing Then
                Return False
            End If


            '要素数が異なっていたらFalse
            If objInfo.Count <> Me.Count Then
                ' Checking the count first keeps the loop from indexing past the end of the
                ' shorter list.
                Return False
            End If

            'キーの長さ分ループ
            For Count As Integer = 0 To Me.Count - 1
                ' Items are compared pairwise by position, so order matters: lists [A, B] and [B,
                ' A], where A and B differ, return False even though they hold the same items. The
                ' call runs CLinkButton.Equals on the other list's item, passing this list's item.
                If objInfo.Item(Count).Equals(Me.Item(Count)) = False Then
                    Return False
                End If
            Next

            'すべての項目が一致していればTrueを返す
            Return True

        End Function

    End Class

    ''' <summary>MiddleService認証情報</summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CMiddleServerAuthentication

        ''' <summary>認証方法名</summary>
        Private myTitle As String = ""
        ''' <summary>ミドルサーバー関連情報</summary>
        Private myExtensionSetting As New CExtensionSetting

        ''' <summary>認証方法名</summary>
        Public Property Title() As String
            Get
                ' Title and ExtensionSetting start as an empty string and a new CExtensionSetting,
                ' so a new instance can be copied and compared without setting either first.
                Return Me.myTitle
            End Get
            Set(ByVal value As String)
                Me.myTitle = value
            End Set
        End Property

        ''' <summary>ミドルサーバー関連情報</summary>
        Public Property ExtensionSetting() As CExtensionSetting
            Get
                Return Me.myExtensionSetting
            End Get
            Set(ByVal value As CExtensionSetting)
                ' Any value can be assigned here, including Nothing, but Copy and Equals both call
                ' methods on it and so need an object.
                Me.myExtensionSetting = value
            End Set
        End Property

        ''' <summary>The class constructor creates a new instance of [CMiddleServerAuthentication].</summary>
        Public Sub New()

        End Sub

        ''' <summary>Creates a copy of this class.</summary>
        ''' <returns>A new instance, having same value of info.</returns>
        Public Function Copy() As CMiddleServerAuthentication
            'インスタンス生成
            Dim objAns As New CMiddleServerAuthentication

            With objAns
                .Title = Me.Title
                ' Assigns the result of CExtensionSetting.Copy rather than the current reference.
                .ExtensionSetting = Me.ExtensionSetting.Copy()
            End With
            Return objAns
        End Function

        ''' <summary>Compares this class with another.</summary>
        ''' <param name="objInfo">the class to be compared.</param>
        ''' <returns>If equal to self content, True will be returned.</returns>
        Public Function Equals(ByVal objInfo As CMiddleServerAuthentication) As Boolean
            ' Title is compared ordinally and case-sensitively, and the ExtensionSetting
            ' comparison is left to CExtensionSetting.Equals. objInfo must not be Nothing.
            With objInfo
                'Title
                If Not Me.Title.Equals(.Title) Then Return False
                '+ミドルサーバー関連情報
                If Not Me.ExtensionSetting.Equals(.ExtensionSetting) Then Return False

            End With
            ' Reached only when both Title and ExtensionSetting matched.
            Return True
        End Function
    End Class

    ''' <summary>MiddleService制御内容クラス</summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CMiddleServerControl
        ''' <summary>名称</summary>
        Private myName As String = ""
        ''' <summary>カスタム名称</summary>
        Private myCustomName As String = ""
        ''' <summary>値</summary>
        Private myMessage As String = ""

        ''' <summary>ID</summary>
        Private myId As String = ""
        ''' <summary>表現形式</summary>
        Private myEditType As String = ""
        ''' <summary>表示種類</summary>
        Private myType As String = ""

        ''' <summary>文字列入力情報</summary>
        Private myStringControl As New CStringInputControl
        ''' <summary>数字入力情報</summary>
        Private myNumericControl As New CNumericControl
        ''' <summary>トグルコントロール情報</summary>
        Private myToggleControl As New CToggleControl
        ''' <summary>日時情報</summary>
        Private myDateAndTimeControl As New CDateAndTimeControl
        ''' <summary>テキストコントロール情報</summary>
        Private myTextControl As New CTextControl
        ''' <summary>静的選択情報</summary>
        Private myStaticSelectionControl As New CStaticSelectionControl
        ''' <summary>静的複数選択情報</summary>
        Private myStaticMultipleSelectionControl As New CStaticMultipleSelectionControl
        ''' <summary>入力情報(階層)</summary>
        Private myLayerStringControl As New CStringControl
        ''' <summary>入力情報(検索)</summary>
        Private mySearchStringControl As New CStringControl

        ''' <summary>名前プロパティ</summary>
        Public Property Name() As String
            Get
                ' The six strings start empty, and each of the nine control objects is created
                ' along with the instance. Every property therefore holds a value on a new
                ' instance, including one built by XmlSerializer through the parameterless
                ' constructor.
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>カスタム名称プロパティ</summary>
        Public Property CustomName() As String
            Get
                Return myCustomName
            End Get
            Set(ByVal value As String)
                myCustomName = value
            End Set
        End Property

        ''' <summary>エラーメッセージプロパティ</summary>
        Public Property Message() As String
            Get
                Return myMessage
            End Get
            Set(ByVal value As String)
                myMessage = value
            End Set
        End Property

        ''' <summary>Idプロパティ</summary>
        Public Property Id() As String
            Get
                Return myId
            End Get
            Set(ByVal value As String)
                myId = value
            End Set
        End Property

        ''' <summary>編集タイプ(定数 EditTypeと同じ)プロパティ</summary>
        Public Property EditType() As String
            Get
                ' No value check is made when setting; any string is stored as given, as with
                ' Type.
                Return myEditType
            End Get
            Set(ByVal value As String)
                myEditType = value
            End Set
        End Property

        ''' <summary>タイプ(定数 TypeControlと同じ)プロパティ</summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>StringControlプロパティ</summary>
        Public Property StringControl() As CStringInputControl
            Get
                Return myStringControl
            End Get
            Set(ByVal value As CStringInputControl)
                myStringControl = value
            End Set
        End Property

        ''' <summary>NumericControlプロパティ</summary>
        Public Property NumericControl() As CNumericControl
            Get
                Return myNumericControl
            End Get
            Set(ByVal value As CNumericControl)
                myNumericControl = value
            End Set
        End Property

        ''' <summary>ToggleControlプロパティ</summary>
        Public Property ToggleControl() As CToggleControl
            Get
                Return myToggleControl
            End Get
            Set(ByVal value As CToggleControl)
                myToggleControl = value
            End Set
        End Property

        ''' <summary>DateAndTimeControlプロパティ</summary>
        Public Property DateAndTimeControl() As CDateAndTimeControl
            Get
                Return myDateAndTimeControl
            End Get
            Set(ByVal value As CDateAndTimeControl)
                myDateAndTimeControl = value
            End Set
        End Property

        ''' <summary>TextControlプロパティ</summary>
        Public Property TextControl() As CTextControl
            Get
                Return myTextControl
            End Get
            Set(ByVal value As CTextControl)
                myTextControl = value
            End Set
        End Property

        ''' <summary>StaticSelectionControlプロパティ</summary>
        Public Property StaticSelectionControl() As CStaticSelectionControl
            Get
                Return myStaticSelectionControl
            End Get
            Set(ByVal value As CStaticSelectionControl)
                myStaticSelectionControl = value
            End Set
        End Property

        ''' <summary>StaticMultipleSelectionControlプロパティ</summary>
        Public Property StaticMultipleSelectionControl() As CStaticMultipleSelectionControl
            Get
                Return myStaticMultipleSelectionControl
            End Get
            Set(ByVal value As CStaticMultipleSelectionControl)
                myStaticMultipleSelectionControl = value
            End Set
        End Property

        ''' <summary>LayerStringControlプロパティ</summary>
        Public Property LayerStringControl() As CStringControl
            Get
                ' LayerStringControl and SearchStringControl share the CStringControl type but are
                ' separate objects, each copied and compared on its own. StringControl uses the
                ' different CStringInputControl type.
                Return myLayerStringControl
            End Get
            Set(ByVal value As CStringControl)
                myLayerStringControl = value
            End Set
        End Property

        ''' <summary>SearchStringControlプロパティ</summary>
        Public Property SearchStringControl() As CStringControl
            Get
                Return mySearchStringControl
            End Get
            Set(ByVal value As CStringControl)
                mySearchStringControl = value
            End Set
        End Property

        ''' <summary>The class constructor creates a new instance of [CMiddleServerControl].</summary>
        Public Sub New()
        End Sub

        ''' <summary>Creates a copy of this class.</summary>
        ''' <returns>A new instance, having same value of info.</returns>
        Public Function Copy() As CMiddleServerControl
            'インスタンス生成
            Dim objAns As New CMiddleServerControl

            ' Unqualified names such as Name read this instance's properties, because With binds
            ' only the members written with a leading dot to objAns.
            With objAns
                .Name = Name
                .CustomName = CustomName
                .Message = Message
                .Id = Id
                .EditType = EditType
                .Type = Type
                ' Each of the nine controls is filled with its own type's Copy result rather than
                ' the shared reference. Every control property must hold an object here, since a
                ' Nothing one stops the copy with an exception.
                .StringControl = StringControl.Copy
                .NumericControl = NumericControl.Copy
                .ToggleControl = ToggleControl.Copy
                .DateAndTimeControl = DateAndTimeControl.Copy
                .TextControl = TextControl.Copy
                .StaticSelectionControl = StaticSelectionControl.Copy
                .StaticMultipleSelectionControl = StaticMultipleSelectionControl.Copy
                .LayerStringControl = LayerStringControl.Copy
                .SearchStringControl = SearchStringControl.Copy
            End With
            ' A property added to this class needs a matching line here and in Equals; otherwise
            ' the copy keeps the default value for it and comparisons ignore it.
            Return objAns

        End Function

        ''' <summary>Compares this class with another.</summary>
        ''' <param name="objInfo">the class to be compared.</param>
        ''' <returns>If equal to self content, True will be returned.</returns>
        Public Function Equals(ByVal objInfo As CMiddleServerControl) As Boolean
            ' Comparison runs in the same order as Copy: first the six strings, ordinally and
            ' case-sensitively, then the nine controls through their own Equals. The first
            ' mismatch returns False, and objInfo must not be Nothing.
            With objInfo
                'Name
                If Not Me.Name.Equals(.Name) Then Return False
                'CustomName
                If Not Me.CustomName.Equals(.CustomName) Then Return False
                'Message
                If Not Me.Message.Equals(.Message) Then Return False
                'Id
                If Not Me.Id.Equals(.Id) Then Return False
                '表現形式
                If Not Me.EditType.Equals(.EditType) Then Return False
                '表示種類
                If Not Me.Type.Equals(.Type) Then Return False

                'string
                If Not Me.StringControl.Equals(.StringControl) Then Return False
                '数字入力情報
                If Not Me.NumericControl.Equals(.NumericControl) Then Return False
                'トグルコントロール情報
                If Not Me.ToggleControl.Equals(.ToggleControl) Then Return False
                '日時情報
                If Not Me.DateAndTimeControl.Equals(.DateAndTimeControl) Then Return False
                'テキストコントロール情報
                If Not Me.TextControl.Equals(.TextControl) Then Return False
                '静的選択情報
                If Not Me.StaticSelectionControl.Equals(.StaticSelectionControl) Then Return False
                '静的複数選択情報
                If Not Me.StaticMultipleSelectionControl.Equals(.StaticMultipleSelectionControl) Then Return False
                '階層情報(0910_2記載有)
                If Not Me.LayerStringControl.Equals(.LayerStringControl) Then Return False
                '検索情報(0910_2記載有)
                If Not Me.SearchStringControl.Equals(.SearchStringControl) Then Return False


            End With
            ' Reached only when all fifteen values, six strings and nine controls, matched.
            Return True
        End Function
    End Class

    ''' <summary>数字入力情報クラス</summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CNumericControl
        ''' <summary>値</summary>
        Private myValue As String = ""
        ''' <summary>表示形式</summary>
        Private myDisplayType As String = ""
        ''' <summary>最小値</summary>
        Private myMin As String = ""
        ''' <summary>最大値</summary>
        Private myMax As String = ""

        ''' <summary>Valueプロパティ</summary>
        Public Property Value() As String
            Get
                ' Value, Min and Max are held as text; this class never parses them or checks that
                ' Value lies between Min and Max. All four properties start as empty strings.
                Return myValue
            End Get
            Set(ByVal value As String)
                myValue = value
            End Set
        End Property

        ''' <summary>DisplayTypeプロパティ</summary>
        Public Property DisplayType() As String
            Get
                Return myDisplayType
            End Get
            Set(ByVal value As String)
                myDisplayType = value
            End Set
        End Property

        ''' <summary>Minプロパティ</summary>
        Public Property Min() As String
            Get
                Return myMin
            End Get
            Set(ByVal value As String)
                myMin = value
            End Set
        End Property

        ''' <summary>Maxプロパティ</summary>
        Public Property Max() As String
            Get
                Return myMax
            End Get
            Set(ByVal value As String)
                myMax = value
            End Set
        End Property

        ''' <summary>The class constructor creates a new instance of [CNumericControl].</summary>
        Public Sub New()
        End Sub

        ''' <summary>Creates a copy of this class.</summary>
        ''' <returns>A new instance, having same value of info.</returns>
        Public Function Copy() As CNumericControl
            'インスタンス生成
            Dim objAns As New CNumericControl

            ' All four values are immutable strings, so assigning them gives an independent
            ' instance.
            With objAns
                .Value = Value
                .DisplayType = DisplayType
                .Min = Min
                .Max = Max
            End With
            Return objAns

        End Function

        ''' <summary>Compares this class with another.</summary>
        ''' <param name="objInfo">the class to be compared.</param>
        ''' <returns>If equal to self content, True will be returned.</returns>
        Public Function Equals(ByVal objInfo As CNumericControl) As Boolean
            ' Numbers are compared as text, not as values: Min "5" against "05", or Value "1.0"
            ' against "1", returns False though each pair denotes the same number. objInfo must
            ' not be Nothing.
            With objInfo
                'Value
                If Not Me.Value.Equals(.Value) Then Return False
                'DisplayType
                If Not Me.DisplayType.Equals(.DisplayType) Then Return False
                'Min
                If Not Me.Min.Equals(.Min) Then Return False
                'Max
                If Not Me.Max.Equals(.Max) Then Return False
            End With
            ' Reached only when Value, DisplayType, Min and Max all match as strings.
            Return True
        End Function
    End Class

End Namespace
