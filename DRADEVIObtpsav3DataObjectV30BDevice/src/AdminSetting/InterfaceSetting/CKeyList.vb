' Models a list of keys: CKey carries four string fields (index, type, length, text), and CKeyList
' is a typed CollectionBase of CKey entries. The typed Add and the integer indexer are the members
' XmlSerializer uses to read and write the collection, and both types are tagged with the
' InterfaceSetting XML namespace. Copy on the list calls Copy on each key, so the new list shares
' no CKey objects with the old one. Equals on the list checks the count and then each position in
' order through CKey.Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
''' <summary>
''' 鍵情報
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.InterfaceSetting")> _
Public Class CKey

    ' インデックス
    Private myIndex As String = ""
    ' タイプ情報
    Private myType As String = ""
    ' キー長
    Private myLength As String = ""
    ' 文字列
    Private myString As String = ""

    ' インデックス
    Public Property Index() As String
        Get
            Return myIndex
        End Get
        Set(ByVal Value As String)
            myIndex = Value
        End Set
    End Property

    ' タイプ情報
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

    ' キー長
    Public Property Length() As String
        Get
            Return myLength
        End Get
        Set(ByVal Value As String)
            myLength = Value
        End Set
    End Property

    ' 文字列
    Public Property StringInfo() As String
        Get
            Return myString
        End Get
        Set(ByVal Value As String)
            myString = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' 自身のオブジェクトから新しいインスタンスを生成します
    ''' </summary>
    Public Function Copy() As CKey

        ' インスタンスの生成
        Dim instance As New CKey

        ' Strings are immutable, so copying the references is enough to give an independent CKey.
        With instance
            .Index = Me.Index
            .Type = Me.Type
            .Length = Me.Length
            .StringInfo = Me.StringInfo
        End With

        ' インスタンスを返します
        Return instance

    End Function


    ''' <summary>
    ''' 自インスタンスと比較対象インスタンスの内容が同一かどうか確認する
    ''' (インスタンス内の各値の一致を比較する)
    ''' </summary>
    ''' <param name="objInfo">比較対象インスタンス</param>
    ''' <returns>True:一致する、False:一致しない</returns>
    ''' <remarks>
    ''' </remarks>
    Public Function Equals(ByVal objInfo As CKey) As Boolean
        ' Fields compare with ordinal, case-sensitive String.Equals in the order Index, Type,
        ' Length, StringInfo, returning at the first mismatch; a Nothing objInfo raises
        ' NullReferenceException.
        Dim instance As CKey = objInfo

        ' インデックス
        If Not (Me.Index.Equals(instance.Index)) Then
            Return False
        End If

        ' タイプ情報
        If Not (Me.Type.Equals(instance.Type)) Then
            Return False
        End If

        ' キー長
        If Not (Me.Length.Equals(instance.Length)) Then
            Return False
        End If

        ' 文字列
        If Not (Me.StringInfo.Equals(instance.StringInfo)) Then
            Return False
        End If

        ' Clears the local alias only; the argument object is unchanged.
        instance = Nothing
        Return True
    End Function

End Class

''' <summary>
''' 鍵情報リスト
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.InterfaceSetting")> _
Public Class CKeyList
    Inherits CollectionBase

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="index"></param>
    ''' <value>value</value>
    ''' <returns>戻り値</returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal index As Integer) As CKey
        Get
            ' CollectionBase.List throws ArgumentOutOfRangeException for an index below zero or at
            ' or past Count. CType fails with InvalidCastException only if something other than a
            ' CKey was put in through the untyped IList interface.
            Return CType(Me.List(index), CKey)
        End Get
        Set(ByVal Value As CKey)
            Me.List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns>戻り値</returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal value As CKey) As Integer
        ' Returns the zero-based position of the new entry, e.g. 2 when two keys were already
        ' held. Nothing raises ArgumentNullException from CollectionBase's default validation.
        Return Me.List.Add(value)
    End Function

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns>戻り値</returns>
    ''' <remarks></remarks>
    Public Function IndexOf(ByVal value As CKey) As Integer
        ' IndexOf, Contains and Remove go through Object.Equals, which CKey does not override, so
        ' they match the same instance only, not a key with equal field values. IndexOf gives -1
        ' when the key is absent.
        Return Me.List.IndexOf(value)
    End Function

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="index"></param>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As CKey)
        Me.List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal value As CKey)
        ' Removes the first matching reference; an absent value leaves the list unchanged.
        Me.List.Remove(value)
    End Sub

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns>戻り値</returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal value As CKey) As Boolean
        Return Me.List.Contains(value)
    End Function

    ''' <summary>
    ''' 自身のインスタンスを基にして新しいインスタンスを生成し、返します。
    ''' </summary>
    ''' <returns>インスタンス</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CKeyList

        ' インスタンスの生成
        Dim instance As New CKeyList

        ' Each element's own Copy is added, so later edits to keys in either list do not show in
        ' the other.
        Dim index As Integer
        ' 各配列に対して以下繰り返し
        For index = 0 To Me.Count - 1

            ' 配列コピー
            instance.Add(Me.Item(index).Copy)

        Next

        ' インスタンスを返します。
        Return instance

    End Function


    ''' <summary>
    ''' 指定された情報と一致するか判定します。
    ''' </summary>
    ''' <param name="objInfo">比較元情報</param>
    ''' <returns>
    ''' 鍵情報リストの情報が一致すると、Trueを返します。<br/>
    ''' 一致しない場合、Falseを返します。
    ''' </returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CKeyList) As Boolean

        ' 比較元情報がない場合
        If (objInfo Is Nothing) Then
            ' A Nothing argument counts as a mismatch rather than raising an exception.
            Return False
        End If

        ' 要素数が異なる場合
        If (objInfo.Count <> Me.Count) Then
            '一致しない
            Return False
        End If

        ' Comparison is positional: the same keys in another order, e.g. [A,B] against [B,A], give
        ' False. It calls the other list's CKey.Equals with this list's key, which gives the same
        ' answer as the reverse call while the fields hold non-Nothing strings.
        Dim index As Integer

        ' 各要素に対して以下繰り返し
        For index = 0 To Me.Count - 1

            ' 各設定値が不一致の場合
            If Not (objInfo.Item(index).Equals(Me.Item(index))) Then
                '一致しない
                Return False
            End If

        Next

        '一致します
        Return True

    End Function
End Class
End Namespace
