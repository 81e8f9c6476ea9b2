' Describes one field on a screen. It holds six plain strings (name, custom name, message, id,
' edit type and type) and nine nested input-control objects, one for each control kind the field
' can take. Every nested object is created by its field initializer, so a fresh instance can be
' copied or compared without Nothing checks. Copy rebuilds the whole tree by calling each nested
' object's Copy. Equals walks the same members in the same order and returns False at the first
' mismatch.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' 中間サーバ固有画面
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.UserAuth.Parameter")> _
    Public Class CMiddleServerControl
        ''' <summary>
        ''' 通常ボタン名称
        ''' </summary>
        Private myName As String = ""
        ''' <summary>
        ''' 通常ボタン名称
        ''' </summary>
        Public Property Name() As String
            Get
                ' The getters and setters in this class store and return values as given, with no
                ' trimming or validation, so whatever the caller assigns is exactly what Copy and
                ' Equals see.
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' 任意のフィールド名称
        ''' </summary>
        Private myCustomName As String = ""
        ''' <summary>
        ''' 任意のフィールド名称
        ''' </summary>
        Public Property CustomName() As String
            Get
                Return myCustomName
            End Get
            Set(ByVal Value As String)
                myCustomName = Value
            End Set
        End Property

        ''' <summary>
        ''' 表示するメッセージ
        ''' </summary>
        Private myMessage As String = ""
        ''' <summary>
        ''' 表示するメッセージ
        ''' </summary>
        Public Property Message() As String
            Get
                Return myMessage
            End Get
            Set(ByVal Value As String)
                myMessage = Value
            End Set
        End Property

        ''' <summary>
        ''' ID
        ''' </summary>
        Private myId As String = ""
        ''' <summary>
        ''' ID
        ''' </summary>
        Public Property Id() As String
            Get
                Return myId
            End Get
            Set(ByVal Value As String)
                ' Id is an ordinary string, and this class enforces no uniqueness on it.
                myId = Value
            End Set
        End Property

        ''' <summary>
        ''' 配置方向
        ''' </summary>
        Private myEditType As String = ""
        ''' <summary>
        ''' 配置方向
        ''' </summary>
        Public Property EditType() As String
            Get
                ' EditType and Type are free strings: nothing in this class checks them against a
                ' fixed set, and Equals compares them case-sensitively.
                Return myEditType
            End Get
            Set(ByVal Value As String)
                myEditType = Value
            End Set
        End Property

        ''' <summary>
        ''' タイプ
        ''' </summary>
        Private myType As String = ""
        ''' <summary>
        ''' タイプ
        ''' </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>
        ''' 文字列入力コントロール
        ''' </summary>
        Private myStringControl As New CStringInputControl
        ''' <summary>
        ''' 文字列入力コントロール
        ''' </summary>
        Public Property StringControl() As CStringInputControl
            Get
                ' Returns the held object itself, so changes made through it alter this control's
                ' state; Copy is the way to get an independent duplicate.
                Return myStringControl
            End Get
            Set(ByVal Value As CStringInputControl)
                ' The setter makes no Nothing check, and both Copy and Equals call members on this
                ' object, so storing Nothing here makes them throw.
                myStringControl = Value
            End Set
        End Property

        ''' <summary>
        ''' 数字入力コントロール
        ''' </summary>
        Private myNumericControl As New CNumericControl
        ''' <summary>
        ''' 数字入力コントロール
        ''' </summary>
        Public Property NumericControl() As CNumericControl
            Get
                ' CNumericControl keeps all its values as strings, Min and Max included, so this
                ' property brings no numeric range checking into the control.
                Return myNumericControl
            End Get
            Set(ByVal Value As CNumericControl)
                myNumericControl = Value
            End Set
        End Property

        ''' <summary>
        ''' トグル入力コントロール
        ''' </summary>
        Private myToggleControl As New CToggleControl
        ''' <summary>
        ''' トグル入力コントロール
        ''' </summary>
        Public Property ToggleControl() As CToggleControl
            Get
                ' ToggleControl, DateAndTimeControl, TextControl and the selection controls follow
                ' the same pattern: the getter hands out the live object, and the setter swaps it
                ' in without copying.
                Return myToggleControl
            End Get
            Set(ByVal Value As CToggleControl)
                myToggleControl = Value
            End Set
        End Property

        ''' <summary>
        ''' 日付・時間コントロール
        ''' </summary>
        Private myDateAndTimeControl As New CDateAndTimeControl
        ''' <summary>
        ''' 日付・時間コントロール
        ''' </summary>
        Public Property DateAndTimeControl() As CDateAndTimeControl
            Get
                Return myDateAndTimeControl
            End Get
            Set(ByVal Value As CDateAndTimeControl)
                myDateAndTimeControl = Value
            End Set
        End Property

        ''' <summary>
        ''' テキストコントロール
        ''' </summary>
        Private myTextControl As New CTextControl
        ''' <summary>
        ''' テキストコントロール
        ''' </summary>
        Public Property TextControl() As CTextControl
            Get
                Return myTextControl
            End Get
            Set(ByVal Value As CTextControl)
                myTextControl = Value
            End Set
        End Property

        ''' <summary>
        ''' 静的選択コントロール
        ''' </summary>
        Private myStaticSelectionControl As New CStaticSelectionControl
        ''' <summary>
        ''' 静的選択コントロール
        ''' </summary>
        Public Property StaticSelectionControl() As CStaticSelectionControl
            Get
                Return myStaticSelectionControl
            End Get
            Set(ByVal Value As CStaticSelectionControl)
                ' Replacing the object here drops the previous instance's settings from this
                ' control; old and new values are never merged.
                myStaticSelectionControl = Value
            End Set
        End Property

        ''' <summary>
        ''' 静的複数選択コントロール
        ''' </summary>
        Private myStaticMultipleSelectionControl As New CStaticMultipleSelectionControl
        ''' <summary>
        ''' 静的複数選択コントロール
        ''' </summary>
        Public Property StaticMultipleSelectionControl() As CStaticMultipleSelectionControl
            Get
                Return myStaticMultipleSelectionControl
            End Get
            Set(ByVal Value As CStaticMultipleSelectionControl)
                myStaticMultipleSelectionControl = Value
            End Set
        End Property

        ''' <summary>
        ''' 階層コントロール
        ''' </summary>
        Private myLayerStringControl As New CStringControl
        ''' <summary>
        ''' 階層コントロール
        ''' </summary>
        Public Property LayerStringControl() As CStringControl
            Get
                ' LayerStringControl and SearchStringControl share the type CStringControl but are
                ' separate instances from their own initializers, and Copy and Equals treat them
                ' independently.
                Return myLayerStringControl
            End Get
            Set(ByVal Value As CStringControl)
                myLayerStringControl = Value
            End Set
        End Property

        ''' <summary>
        ''' 動的検索用文字列コントロール
        ''' </summary>
        Private mySearchStringControl As New CStringControl
        ''' <summary>
        ''' 動的検索用文字列コントロール
        ''' </summary>
        Public Property SearchStringControl() As CStringControl
            Get
                Return mySearchStringControl
            End Get
            Set(ByVal Value As CStringControl)
                mySearchStringControl = Value
            End Set
        End Property

        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CMiddleServerControl
            ' Plain strings are copied by reference, which is enough because strings are
            ' immutable. Each nested control is replaced by its own Copy, so the clone shares no
            ' mutable object with the source.
            Dim wObj As New CMiddleServerControl
            With wObj
                .Name = Name
                .CustomName = CustomName
                .Message = Message
                .Id = Id
                .EditType = EditType
                .Type = Type
                ' Each nested Copy is called on the current value, so every nested property must
                ' hold an instance at this point.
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
            ' The returned object is new and fully populated, and the source is left unchanged.
            Return wObj
        End Function

        ''' <summary>
        ''' 等価比較を実行します
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True:等しい False:それ以外</returns>
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerControl) As Boolean
            ' The argument must not be Nothing. String members are compared first and nested
            ' controls after, in the same order Copy assigns them. The first difference returns
            ' False, so later members are not inspected.
            With objInfo
                If Not Name.Equals(.Name) Then
                    Return False
                End If
                If Not CustomName.Equals(.CustomName) Then
                    Return False
                End If
                If Not Message.Equals(.Message) Then
                    Return False
                End If
                If Not Id.Equals(.Id) Then
                    Return False
                End If
                If Not EditType.Equals(.EditType) Then
                    Return False
                End If
                If Not Type.Equals(.Type) Then
                    Return False
                End If
                ' Nested comparisons use whichever Equals the nested type offers for that argument
                ' type, so equality of the whole control depends on how each control type defines
                ' it.
                If Not StringControl.Equals(.StringControl) Then
                    Return False
                End If
                ' For CNumericControl this resolves to its typed overload, which compares Value,
                ' DisplayType, Min and Max as text, so a Min of "1" against "01" makes the fields
                ' unequal.
                If Not NumericControl.Equals(.NumericControl) Then
                    Return False
                End If
                If Not ToggleControl.Equals(.ToggleControl) Then
                    Return False
                End If
                If Not DateAndTimeControl.Equals(.DateAndTimeControl) Then
                    Return False
                End If
                If Not TextControl.Equals(.TextControl) Then
                    Return False
                End If
                If Not StaticSelectionControl.Equals(.StaticSelectionControl) Then
                    Return False
                End If
                If Not StaticMultipleSelectionControl.Equals(.StaticMultipleSelectionControl) Then
                    Return False
                End If
                If Not LayerStringControl.Equals(.LayerStringControl) Then
                    Return False
                End If
                If Not SearchStringControl.Equals(.SearchStringControl) Then
                    Return False
                End If
            End With
            ' Reached only when all six strings and all nine nested controls matched.
            Return True
        End Function

    End Class

End Namespace
