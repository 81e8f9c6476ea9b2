' Defines one size-counter entry made of three strings (Index, SizeCode and Media) and a typed
' collection of such entries, both serializable. The entry's Copy and Equals handle its fields one
' by one. The collection wraps the list of CollectionBase, and its own Copy and Equals walk the
' items by position, calling the entry's Copy and Equals for each. IndexOf, Contains and Remove do
' not use that field comparison, because the entry only overloads Equals and leaves Object.Equals
' as reference equality.
Option Explicit On 

Namespace AdminSetting.Permanent.Parameter

    '*********************************************************************************
    '* [クラス名]                                                                    *
    '*      CSizeCounterSetting                                                      *
    '*                                                                               *
    '* [変更履歴]                                                                    *
    '*                                                                               *
    '*********************************************************************************

    <Serializable(), Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSizeCounterSetting
#Region "Bindingプロパティ 対応"
#Region "変数"
        ''' <summary>
        ''' Index
        ''' </summary>
        Private myIndex As String
        ''' <summary>
        ''' SizeCode
        ''' </summary>
        Private mySizeCode As String
        ''' <summary>
        ''' Media
        ''' </summary>
        Private myMedia As String
#End Region

#Region "プロパティ"
        ''' <summary>Index</summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        ''' <summary>SizeCode</summary>
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property
        ''' <summary>Media</summary>
        Public Property Media() As String
            Get
                Return myMedia
            End Get
            Set(ByVal Value As String)
                myMedia = Value
            End Set
        End Property
#End Region
#End Region

#Region "関数"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' All three fields start as empty strings rather than Nothing, so Equals can call
            ' String.Equals on a new entry without a null check.
            myIndex = ""
            mySizeCode = ""
            myMedia = ""
        End Sub

        ''' <summary>
        ''' クラスSizeCounterSettingのコピー処理
        ''' </summary>
        ''' <returns>Object CSizeCounterSetting</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSizeCounterSetting
            ' The copy is a new object holding the same three strings, so reassigning a property
            ' on either entry does not show in the other.
            Dim objInfo As New CSizeCounterSetting

            With objInfo
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .Media = Me.Media
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 等価比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のクラス</param>
        ''' <returns>True:等値 False:等値でない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSizeCounterSetting) As Boolean
            ' objInfo must not be Nothing, because the With block reads its properties directly
            ' and would throw NullReferenceException.
            With objInfo
                ' Each check is ordinal and the method stops at the first field that differs. For
                ' example, Index "1" against "01" returns False before SizeCode is read.
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If

                If Me.SizeCode.Equals(.SizeCode) = False Then
                    Return False
                End If

                If Me.Media.Equals(.Media) = False Then
                    Return False
                End If

            End With

            Return True
        End Function
#End Region

    End Class

    '*********************************************************************************
    '* [クラス名]                                                                    *
    '*      CSizeCounterSettingCollection                                            *
    '*                                                                               *
    '* [変更履歴]                                                                    *
    '*      2003.05.11                                                               *
    '*                                                                               *
    '*********************************************************************************

    <Serializable(), Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSizeCounterSettingCollection
        Inherits System.Collections.CollectionBase

#Region "関数"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' The underlying list starts empty, so Count is 0 until Add or Insert is called.
            MyBase.New()
        End Sub

        ''' <summary>
        ''' インデックス処理
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value>クラスCSizeCounterSetting</value>
        ''' <returns>クラスCSizeCounterSetting</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CSizeCounterSetting
            Get
                ' The cast assumes every stored object is a CSizeCounterSetting. An index outside
                ' 0 to Count-1 makes the list throw ArgumentOutOfRangeException.
                Return CType(List.Item(index), CSizeCounterSetting)
            End Get
            Set(ByVal Value As CSizeCounterSetting)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 新規生成、追加処理
        ''' </summary>
        ''' <param name="value">追加する値</param>
        ''' <returns>コレクションのインデックス0～</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CSizeCounterSetting) As Integer
            ' Returns the position the entry landed at, which equals the old Count: adding to a
            ' collection of two entries returns 2. CollectionBase rejects Nothing here with
            ' ArgumentNullException.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 検索処理
        ''' </summary>
        ''' <param name="value">キーとなる値</param>
        ''' <returns>見つかった場合0～ 見つからない場合 -1</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CSizeCounterSetting) As Integer
            ' The list calls Object.Equals(Object), and this type only adds a typed overload, so
            ' matching is by reference. A Copy of an entry with identical fields is not found and
            ' yields -1, and Contains and Remove behave the same way.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert処理
        ''' </summary>
        ''' <param name="index">位置指定</param>
        ''' <param name="value">値</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSizeCounterSetting)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除処理
        ''' </summary>
        ''' <param name="value">検索キー</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CSizeCounterSetting)
            ' CollectionBase throws ArgumentException when the entry is not in the list, so check
            ' Contains first when the entry may be absent.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 検索処理
        ''' </summary>
        ''' <param name="value">キーとなる値</param>
        ''' <returns>真、偽</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CSizeCounterSetting) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>クラスCSizeCounterSettingCollection</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSizeCounterSettingCollection
            ' Each item's Copy makes a new entry, so the new collection shares no entries with Me.
            ' A Nothing item would make this loop throw.
            Dim objInfo As New CSizeCounterSettingCollection

            Dim ii As Integer
            For ii = 0 To Me.Count - 1
                objInfo.Add(Me.Item(ii).Copy())
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">CSizeCounterSettingCollection</param>
        ''' <returns>True:等価 False:等価でない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSizeCounterSettingCollection) As Boolean
            ' A Nothing argument yields False instead of throwing.
            If objInfo Is Nothing Then
                Return False
            End If

            ' A count mismatch settles the result before any item is compared.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim ii As Integer
            For ii = 0 To Me.Count - 1
                ' Items are compared by position with the typed Equals, so order matters: [A, B]
                ' against [B, A] returns False even when both hold the same entries.
                If Not objInfo.Item(ii).Equals(Me.Item(ii)) Then
                    Return False
                End If
            Next

            ' Reached when every pair matched, including the case of two empty collections, which
            ' therefore compare equal.
            Return True
        End Function
#End Region

    End Class

End Namespace
