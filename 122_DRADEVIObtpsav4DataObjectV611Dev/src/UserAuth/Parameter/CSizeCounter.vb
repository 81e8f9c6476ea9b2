' Holds a paper size code with its print count as two strings, together with a typed collection of
' such counters, all XML-serializable under the UserAuth.Parameter namespace. Copy builds a new
' counter with the same values, and Equals compares the fields as exact ordinal strings. The
' collection copies item by item and compares position by position.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
	''' <summary>
	''' カウンター設定情報
	''' </summary>
    <XmlType([Namespace]:="DataObjectV611.Device.UserAuth.Parameter")> _
	Public Class CSizeCounter
		''' <summary>サイズコード</summary>
		Private mySizeCode As String
		''' <summary>印刷枚数</summary>
        Private myCount As String
        ''' <summary>サイズコード</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property

        ''' <summary>印刷枚数</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Count() As String
            Get
                ' The count is text, not a number, so Equals treats "10" and "010" as different.
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings rather than Nothing let Equals call String.Equals on a fresh instance
            ' without a null check.
            mySizeCode = ""
            myCount = ""
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSizeCounter
            Dim result As New CSizeCounter
            With result
                .SizeCode = Me.SizeCode
                .Count = Me.Count
            End With
            Return result
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSizeCounter) As Boolean
            With objInfo
                ' objInfo must not be Nothing. The comparison is ordinal and case-sensitive, and
                ' SizeCode is checked first.
                If (Not Me.SizeCode.Equals(.SizeCode)) Then Return False
                If (Not Me.Count.Equals(.Count)) Then Return False
            End With
            Return True
        End Function

    End Class

	''' <summary>
    ''' カウンター設定情報格納コレクションクラス
	''' </summary>
    <XmlType([Namespace]:="DataObjectV611.Device.UserAuth.Parameter")> _
    Public Class CSizeCounterCollection : Inherits CollectionBase
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value>格納する値</value>
        ''' <returns>取得する値</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CSizeCounter
            Get
                ' CType throws InvalidCastException if an object that is not a CSizeCounter
                ' reached the list through IList.
                Return CType(MyBase.List(index), CSizeCounter)
            End Get
            Set(ByVal Value As CSizeCounter)
                MyBase.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 追加
        ''' </summary>
        ''' <param name="value">追加対象</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CSizeCounter) As Integer
            ' Add returns the index of the new item, and CollectionBase validation rejects Nothing
            ' with ArgumentNullException.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf
        ''' </summary>
        ''' <param name="value">検索対象</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CSizeCounter) As Integer
            ' IndexOf, Contains and Remove use Object.Equals, which the Overloads
            ' Equals(CSizeCounter) does not replace, so they find only the same instance.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <param name="value">挿入対象</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSizeCounter)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove
        ''' </summary>
        ''' <param name="value">削除対象</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CSizeCounter)
            ' Removing a counter that is not present throws ArgumentException.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 存在チェック
        ''' </summary>
        ''' <param name="value">対象</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CSizeCounter) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' コピーを生成する
        ''' </summary>
        ''' <returns>コピー生成物</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSizeCounterCollection
            Dim result As New CSizeCounterCollection
            For i As Integer = 0 To Me.Count - 1
                ' Each counter is copied, so the result keeps the same order and shares no objects
                ' with this collection.
                result.Add(Me.Item(i).Copy)
            Next
            Return result
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:同一データ/False以外:同一データでない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSizeCounterCollection) As Boolean
            If (objInfo Is Nothing) Then Return False
            ' Order matters: two collections holding the same counters in a different order are
            ' unequal.
            If (Not objInfo.Count = Me.Count) Then Return False

            For i As Integer = 0 To Me.Count - 1
                If (Not objInfo.Item(i).Equals(Item(i))) Then Return False
            Next

            Return True
        End Function

    End Class

End Namespace
