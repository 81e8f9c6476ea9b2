' Models consumables. CConsumable holds a name, type, color and a nested CConsumableCurrentLevel
' with a level percentage and level state, all as strings. CConsumableList is a typed
' CollectionBase of CConsumable objects. Copy runs top-down: the list copies each item and each
' item copies its level, so the result shares no mutable object with the source. Equals follows
' the same path: the list checks count and then items by position, and each item checks its
' strings and delegates the level to CConsumableCurrentLevel.Equals.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable

    ''' <summary>
    ''' Consumableノード　構造体
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable
        Inherits Object

#Region "変数"

        ''' <summary>
        ''' myCurrentLevel is the only field that is not a string; it is created in New and replaced
        ''' by a separate copy in Copy.
        ''' </summary>
        Private myName As String
        Private myCurrentLevel As CConsumableCurrentLevel
        Private myType As String
        Private myColor As String

#End Region

#Region "定数"

        'デフォルト値
        Private Const cName = ""
        ''' <summary>
        ''' Brackets let the constant carry the name cType, which otherwise clashes with the VB
        ''' CType keyword because names are case-insensitive.
        ''' </summary>
        Private Const [cType] = ""
        Private Const cColor = ""

#End Region

#Region "プロパティ"

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter keeps the caller's CConsumableCurrentLevel reference, so both sides see later
        ''' changes to it.
        ''' </summary>
        Public Property CurrentLevel() As CConsumableCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal Value As CConsumableCurrentLevel)
                myCurrentLevel = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' 初期化
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myName = cName
            ' The level object is created here because Copy and Equals call methods on it without
            ' a Nothing check.
            myCurrentLevel = New CConsumableCurrentLevel()
            myType = [cType]
            myColor = cColor
        End Sub

#End Region

#Region "IEqualable/IClone"

        ''' <summary>
        ''' Strings are copied by reference, which is enough since they are immutable. CurrentLevel
        ''' goes through its own Copy so the new item gets its own level object.
        ''' </summary>
        Public Function Copy() As CConsumable

            Dim objInfo As New CConsumable()

            With objInfo
                .Name = Me.Name
                .CurrentLevel = Me.CurrentLevel.Copy
                .Type = Me.Type
                .Color = Me.Color
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 比較を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CConsumable) As Boolean

            With objInfo
                ' Order is Name, CurrentLevel, Type, Color, and the first mismatch returns False.
                ' Me's fields and objInfo must not be Nothing. A Nothing string on objInfo only
                ' compares unequal, but a Nothing CurrentLevel on objInfo throws inside
                ' CConsumableCurrentLevel.Equals.
                If Not Me.Name.Equals(.Name) Then
                    Return False
                ElseIf Not Me.CurrentLevel.Equals(.CurrentLevel) Then
                    Return False
                ElseIf Not Me.Type.Equals(.Type) Then
                    Return False
                ElseIf Not Me.Color.Equals(.Color) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Consumable Currentノード　構造体
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel
        Inherits Object

#Region "変数"

        ''' <summary>
        ''' Both values are kept as text exactly as given; nothing here converts them to numbers or
        ''' checks a range.
        ''' </summary>
        Private myLevelPer As String
        Private myLevelState As String

#End Region

#Region "定数"

        'デフォルト値
        Private Const cLevelPer = ""
        Private Const cLevelState = ""

#End Region

#Region "プロパティ"

        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal Value As String)
                myLevelPer = Value
            End Set
        End Property

        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal Value As String)
                myLevelState = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' 初期化
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both fields get their constant defaults so Equals can call methods on them on a new
            ' instance.
            myLevelPer = cLevelPer
            myLevelState = cLevelState
        End Sub

#End Region

#Region "IEqualable/IClone"

        ''' <summary>
        ''' A field-by-field copy; with only immutable strings inside, the new object is independent
        ''' of Me.
        ''' </summary>
        Public Function Copy() As CConsumableCurrentLevel

            Dim objInfo As New CConsumableCurrentLevel()

            With objInfo
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 比較を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean

            With objInfo
                ' Case-sensitive comparison of LevelPer, then LevelState. objInfo must not be
                ' Nothing, since its fields are read directly.
                If Not Me.LevelPer.Equals(.LevelPer) Then
                    Return False
                ElseIf Not Me.LevelState.Equals(.LevelState) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace

Namespace AdminInfo

    ''' <summary>
    ''' Consumableノード　構造体
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo")> _
    Public Class CConsumableList
        Inherits System.Collections.CollectionBase

#Region "CConsumableListのデフォルトプロパティ(Item(Index) インデクサ)"
        ''' <summary>
        ''' The getter returns the stored Object, implicitly converted to CConsumable. An index
        ''' outside 0 to Count - 1 raises ArgumentOutOfRangeException from the base list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Comsumable.CConsumable
            Get
                Return MyBase.List(index)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Comsumable.CConsumable)
                MyBase.List(index) = Value
            End Set
        End Property
#End Region

#Region "メソッド"

        ''' <summary>
        ''' CConsumableオブジェクトをCConsumableListの末尾に追加します。  
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Comsumable.CConsumable) As Integer
            ' Returns the zero-based index of the new item, which equals Count before the call.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' CConsumableListの先頭から末尾の方向に検索し、指定されたCConsumableインスタンスの最初に出現する位置が返されます  。
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Comsumable.CConsumable) As Integer
            ' The base list matches items through Object.Equals, which CConsumable does not
            ' override. This method, Contains and Remove therefore find only the same instance,
            ' not an equal-valued copy. A result of -1 means not found.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' CConsumableオブジェクトをCConsumableListのIndexで指定された位置に挿入します。
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Comsumable.CConsumable)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定されたCConsumableオブジェクトを削除します。 複数存在する場合は、最初に検出されたオブジェクトだけが削除されます。 
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Comsumable.CConsumable)
            ' CollectionBase raises ArgumentException when the value is not in the list; with
            ' duplicates only the first occurrence is removed.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定されたCConsumableオブジェクトが、既存のデータの中に存在するかどうか判定し、その結果を返します。  
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Comsumable.CConsumable) As Boolean
            Return MyBase.List.Contains(value)
        End Function

#End Region

#Region "IEqualable/IClone"

        ''' <summary>
        ''' Builds a new list holding each item's Copy in the same order, so changing an item in the
        ''' copy leaves this list untouched. An empty list yields an empty copy, and a Nothing item
        ''' throws when Copy is called on it.
        ''' </summary>
        Public Function Copy() As CConsumableList
            Dim objInfoCopies As New CConsumableList()
            Dim infoCopy As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Comsumable.CConsumable
            For i As Integer = 0 To Me.Count - 1
                infoCopy = Me(i).Copy()
                objInfoCopies.Add(infoCopy)
            Next
            Return objInfoCopies
        End Function

        ''' <summary>
        ''' CConsumableListの比較を行います.(IEqualable)
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean

            Dim objInfoDst As CConsumableList = objInfo

            ' A Nothing argument counts as unequal rather than raising an error, unlike the
            ' item-level Equals.
            If objInfoDst Is Nothing Then
                Return False
            End If

            ' Different counts are unequal without looking at any item; two empty lists pass this
            ' check and the loop below, so they compare equal.
            If Not objInfoDst.Count = Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' Items are compared by position, so the same items in another order are unequal.
                ' The argument's item is the receiver, so a Nothing item in objInfo throws.
                If Not objInfoDst(i).Equals(Me(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

#End Region

    End Class

End Namespace
