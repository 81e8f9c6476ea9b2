' Describes supported versions for XML serialization as pairs of an implement version and a
' protocol version. A typed CollectionBase list holds those pairs, and the top-level info class
' owns one such list. Copy runs top-down: the info class copies the list, the list copies each
' entry, and each entry copies its two members. Equals follows the same path, comparing the lists
' by count and then entry by entry in position order.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common


Namespace Version

#Region "OpenAPI"
    ''' <summary>
    ''' サポートバージョン制約クラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV51.Device.Version")> _
    Public Class COpenAPISupportVersion

#Region "メンバ"
        ''' <summary>
        ''' Both members are built up front so Copy and Equals can dereference them on a fresh
        ''' instance.
        ''' </summary>
        Private myImplementVersion As New CCommonImplementVersion
        Private myProtocolVersion As New CCommonVersion
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' 実装バージョン
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal Value As CCommonImplementVersion)
                myImplementVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' プロトコルバージョン
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProtocolVersion() As CCommonVersion
            Get
                Return myProtocolVersion
            End Get
            Set(ByVal Value As CCommonVersion)
                myProtocolVersion = Value
            End Set
        End Property

#End Region

#Region "メソッド"

        ''' <summary>
        ''' オブジェクト複製メソッド(自クラスを返却)
        ''' </summary>
        ''' <returns>自オブジェクトの複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPISupportVersion
            Dim retObj As New COpenAPISupportVersion
            With retObj
                .ImplementVersion = Me.ImplementVersion.Copy
                .ProtocolVersion = Me.ProtocolVersion.Copy
            End With
            Copy = retObj
        End Function

        ''' <summary>
        ''' オブジェクト内容比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象情報</param>
        ''' <returns>True:等しい、False:等しくない</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean

            With objInfo
                ' The implement version is compared first and the protocol version second, each
                ' through its own Equals; a Nothing objInfo throws on the first access.
                If Me.ImplementVersion.Equals(.ImplementVersion) = False Then
                    Return False
                End If
                If Me.ProtocolVersion.Equals(.ProtocolVersion) = False Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

    End Class

    ''' <summary>
    ''' サポートバージョンリストクラス (iDPP用)
    ''' </summary>
    <XmlType(Namespace:="DataObjectV51.Device.Version")> _
    Public Class COpenAPISupportVersionList
        Inherits System.Collections.CollectionBase

#Region "プロパティ"

        ''' <summary>
        ''' COpenAPISupportVersionクラスのコレクション
        ''' </summary>
        ''' <param name="index">インデックス (Integer)</param>
        ''' <returns>COpenAPISupportVersionクラス格納位置アドレス</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
            Get
                ' List is CollectionBase's IList view; an index outside 0 to Count-1 throws
                ' ArgumentOutOfRangeException, and CType fails on an element of another type added
                ' through the base IList.
                Return CType(List(index), COpenAPISupportVersion)
            End Get
            Set(ByVal Value As COpenAPISupportVersion)
                List(index) = Value
            End Set
        End Property
#End Region

#Region "メソッド"

        ''' <summary>
        ''' コレクションに設定情報を追加する
        ''' </summary>
        ''' <param name="value">設定情報</param>
        ''' <returns>追加位置のインデックス (Integer)</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
            ' Returns the zero-based position of the new entry. Duplicates are accepted, so adding
            ' one entry twice returns 0 and then 1; Nothing is refused with ArgumentNullException
            ' by CollectionBase's default validation.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' コレクション上にオブジェクトが存在するか?
        ''' </summary>
        ''' <param name="value">設定情報</param>
        ''' <returns>存在位置インデックス、見つからない場合は-1 (Integer)</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As COpenAPISupportVersion) _
                As Integer
            ' IndexOf, Contains and Remove match elements through Object.Equals, which here is
            ' reference identity, because the typed Equals on COpenAPISupportVersion does not
            ' override it; a separate copy with equal values is not found.
            Return List.IndexOf(value)
        End Function
        ''' <summary>
        ''' コレクションにオブジェクトを挿入する
        ''' </summary>
        ''' <param name="index">挿入位置インデックス</param>
        ''' <param name="value">設定情報</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, _
                          ByVal value As COpenAPISupportVersion)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' コレクションからオブジェクトを削除する
        ''' </summary>
        ''' <param name="value">設定情報</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As COpenAPISupportVersion)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' コレクション内オブジェクト存在確認
        ''' </summary>
        ''' <param name="value">設定情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクト複製メソッド(自クラスを返却)
        ''' </summary>
        ''' <returns>自オブジェクトの複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPISupportVersionList
            Dim objList As New COpenAPISupportVersionList
            Dim i As Integer

            ' Each entry is rebuilt through its own Copy, so the new list holds new entry objects
            ' in the same order; an empty list gives an empty copy.
            For i = 0 To MyBase.Count - 1
                objList.Add(Me.Item(i).Copy)
            Next

            Return objList
        End Function

        ''' <summary>
        ''' オブジェクト内容比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象情報</param>
        ''' <returns>True:等しい、False:等しくない</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean

            Dim i As Integer

            ' Unlike the other Equals methods in this file, this one returns False for a Nothing
            ' argument instead of throwing.
            If objInfo Is Nothing Then
                Return False
            End If

            With objInfo
                ' Lists of different length are unequal at once; otherwise entries are compared by
                ' position, so [a, b] against [b, a] returns False at index 0 unless a equals b.
                If .Count <> MyBase.Count Then
                    Return False
                End If
                For i = 0 To MyBase.Count - 1
                    If .Item(i).Equals(Me.Item(i)) = False Then
                        Return False
                    End If
                Next
            End With

            Return True

        End Function

#End Region

    End Class

    ''' <summary>
    ''' バージョン情報 (iDPP用)
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV51.Device.Version")> _
    Public Class COpenAPIVersionInf

#Region "メンバ"
        ''' <summary>
        ''' The list starts empty rather than Nothing, so a fresh instance can be copied and
        ''' compared directly.
        ''' </summary>
        Private mySupportVersion As New COpenAPISupportVersionList
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' viewthis 3.0 サポートバージョン
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SupportVersion() As COpenAPISupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal Value As COpenAPISupportVersionList)
                mySupportVersion = Value
            End Set
        End Property
#End Region

#Region "メソッド"
        ''' <summary>
        ''' オブジェクト複製メソッド(自クラスを返却)
        ''' </summary>
        ''' <returns>自オブジェクトの複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPIVersionInf
            Dim retObj As New COpenAPIVersionInf
            With retObj
                ' The list's Copy copies every entry, so the clone gets new entry objects rather
                ' than shared ones.
                .SupportVersion = Me.SupportVersion.Copy
            End With
            Copy = retObj
        End Function


        ''' <summary>
        ''' オブジェクト内容比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象版数情報</param>
        ''' <returns>True:等しい、False:等しくない</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean
            With objInfo
                ' Delegates to the list's Equals, which returns False when objInfo's
                ' SupportVersion is Nothing; a Nothing objInfo itself throws on member access.
                If Me.SupportVersion.Equals(.SupportVersion) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class
#End Region

End Namespace
