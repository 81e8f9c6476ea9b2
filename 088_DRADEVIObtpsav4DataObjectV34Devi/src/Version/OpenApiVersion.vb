' Defines the XML-serializable model for supported OpenAPI versions: a typed list of entries, a
' holder object that owns the list, and the entry type that pairs an implementation version with a
' protocol version. Copy on each type walks down the same chain, with the holder copying the list
' and the list copying every entry through the entry's own Copy, so a copy shares no entry objects
' with its source. The typed Equals overloads compare along the same chain, down to the version
' objects' own Equals. All three types carry the same XML type namespace, so XmlSerializer writes
' them under it.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Imports System.Xml.Serialization

Namespace Version
    ''' <summary>
    ''' OpenAPI対応情報リスト
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(Namespace:="DataObjectV34.Device.Version")> _
    Public Class COpenAPISupportVersionList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' OpenAPIバージョン情報への参照
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
            Get
                ' An index outside 0 to Count - 1 makes CollectionBase throw
                ' ArgumentOutOfRangeException.
                Return CType(List(index), COpenAPISupportVersion)
            End Get
            Set(ByVal value As COpenAPISupportVersion)
                List(index) = value
            End Set
        End Property
        ''' <summary>
        ''' OpenAPIバージョン情報の追加
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
            ' Returns the position where the entry was stored; CollectionBase rejects Nothing with
            ' ArgumentNullException. XmlSerializer relies on this Add and on the Integer indexer
            ' to rebuild the list.
            Return (List.Add(value))
        End Function
        ''' <summary>
        ''' OpenAPIバージョン情報のインデックスを取得する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
            ' Matching goes through Object.Equals, which the entry type does not override, so
            ' IndexOf, Contains and Remove find only the same instance, not a different entry with
            ' equal versions.
            Return (List.IndexOf(value))
        End Function
        ''' <summary>
        ''' OpenAPIバージョン情報の挿入
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' OpenAPIバージョン情報の削除
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As COpenAPISupportVersion)
            ' CollectionBase throws ArgumentException when the entry is not in the list.
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' 指定された値のオブジェクトがコレクションに含まれているか調べる
        ''' </summary>
        ''' <param name="value">検索するオブジェクト</param>
        ''' <returns>True:含まれる、False:含まれない</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
            Return (List.Contains(value))
        End Function
        ''' <summary>
        ''' OpenAPIバージョン情報をコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPISupportVersionList
            ' Each element gets its own Copy, added in the same order, so changing the copy's
            ' entries leaves this list's entries untouched.
            Dim info As New COpenAPISupportVersionList
            Dim i As Integer
            For i = 0 To (Count - 1)
                info.Add(Item(i).Copy)
            Next
            Copy = info
        End Function
        ''' <summary>
        ''' オブジェクトの内容が等しいか調べる()
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>
        ''' True：Equal
        ''' False:NotEqual
        ''' </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If
            ' Lists of different length are unequal before any element is compared.
            If (objInfo.Count <> Count) Then
                Return False
            End If
            For i As Integer = 0 To (Count - 1)
                ' Elements are compared by position, so the same entries in a different order make
                ' the lists unequal; the argument's element is the one whose Equals is called.
                If (objInfo(i).Equals(Item(i)) = False) Then
                    Return False
                End If
            Next
            Equals = True
            Exit Function
        End Function
    End Class

    ''' <summary>
    ''' オープンAPI情報
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(Namespace:="DataObjectV34.Device.Version")> _
    Public Class COpenAPIVersionInf
        ''' <summary>
        ''' Starts as an empty list so that Copy and Equals work on a new object; the setter can
        ''' replace it, and storing Nothing would make both throw.
        ''' </summary>
        Private mySupportVersion As New COpenAPISupportVersionList
        ''' <summary>
        ''' OpenAPI対応情報グループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SupportVersion() As COpenAPISupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal value As COpenAPISupportVersionList)
                mySupportVersion = value
            End Set
        End Property
        ''' <summary>
        ''' オープンAPI情報をコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPIVersionInf
            Dim info As New COpenAPIVersionInf
            With info
                .SupportVersion = SupportVersion.Copy
            End With
            Copy = info
        End Function
        ''' <summary>
        ''' オブジェクトの内容が等しいか調べる
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>
        ''' True：Equal
        ''' False:NotEqual
        ''' </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean
            ' objInfo must not be Nothing, because reading its SupportVersion inside the With
            ' block would throw NullReferenceException.
            With objInfo
                If (SupportVersion.Equals(.SupportVersion) = False) Then
                    Return False
                End If
            End With
            Equals = True
            Exit Function
        End Function
    End Class

    ''' <summary>
    ''' OpenAPI対応情報
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(Namespace:="DataObjectV34.Device.Version")> _
    Public Class COpenAPISupportVersion
        ''' <summary>
        ''' Both fields start as new instances, so Copy and Equals can call into them on an entry
        ''' that was never filled.
        ''' </summary>
        Private myImplementVersion As New CCommonImplementVersion
        Private myProtocolVersion As New CCommonVersion

        ''' <summary>
        ''' オープンAPI仕様バージョン情報へのプロパティを提供します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal value As CCommonImplementVersion)
                myImplementVersion = value
            End Set
        End Property
        ''' <summary>
        ''' プロトコルバージョンへのプロパティを提供します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProtocolVersion() As CCommonVersion
            Get
                Return myProtocolVersion
            End Get
            Set(ByVal value As CCommonVersion)
                myProtocolVersion = value
            End Set
        End Property
        ''' <summary>
        ''' OpenAPI対応情報をコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPISupportVersion
            Dim info As New COpenAPISupportVersion
            With info
                ' Each part is copied through its own type's Copy, in the same way that the list
                ' copies its entries.
                .ImplementVersion = ImplementVersion.Copy
                .ProtocolVersion = ProtocolVersion.Copy
            End With
            Copy = info
        End Function
        ''' <summary>
        ''' オブジェクトの内容が等しいか調べる
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>
        ''' True：Equal
        ''' False:NotEqual
        ''' </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean
            With objInfo
                ' Both parts must match for the entries to be equal; if objInfo is Nothing, the
                ' With block throws NullReferenceException.
                If (ImplementVersion.Equals(.ImplementVersion) = False) Then
                    Return False
                End If
                If (ProtocolVersion.Equals(.ProtocolVersion) = False) Then
                    Return False
                End If
            End With
            Equals = True
            Exit Function
        End Function
    End Class
End Namespace
