' Models OpenAPI version information as a tree. COpenAPIVersionInf holds a
' COpenAPISupportVersionList, a typed collection of COpenAPISupportVersion entries, each pairing
' an implementation version with a protocol version. Copy runs down the tree: the list builds a
' fresh list and copies every entry. Equals runs down it the same way, with the list comparing
' entries position by position. The collection narrows CollectionBase's untyped inner list to this
' entry type for adding, inserting, searching and indexing.
Option Strict On
Option Explicit On

Imports System
Imports System.Collections

Namespace Version

    ''' <summary>
    ''' OpenAPISupportVersion
    ''' </summary>
    ''' <remarks>
    ''' VersionInf/OpenAPIVersionInf/SupportVersion/OpenAPISupportVersion
    ''' </remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Version")> _
    Public Class COpenAPISupportVersion

        ''' <summary>
        ''' 実装バージョン
        ''' </summary>
        Private myImplementVersion As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CCommonImplementVersion = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CCommonImplementVersion()

        ''' <summary>
        ''' 実装バージョン
        ''' </summary>
        ''' <remarks>
        ''' VersionInf/OpenAPIVersionInf/SupportVersion/OpenAPISupportVersion/ImplementVersion
        ''' </remarks>
        Public Property ImplementVersion() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CCommonImplementVersion
            Get
                Return Me.myImplementVersion
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CCommonImplementVersion)
                Me.myImplementVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' プロトコルバージョン
        ''' </summary>
        Private myProtocolVersion As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CCommonVersion = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CCommonVersion()

        ''' <summary>
        ''' プロトコルバージョン
        ''' </summary>
        ''' <remarks>
        ''' VersionInf/OpenAPIVersionInf/SupportVersion/OpenAPISupportVersion/ProtocolVersion
        ''' </remarks>
        Public Property ProtocolVersion() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CCommonVersion
            Get
                Return Me.myProtocolVersion
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CCommonVersion)
                Me.myProtocolVersion = Value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>クラス情報</returns>
        Public Function Copy() As COpenAPISupportVersion
            Dim retObj As COpenAPISupportVersion

            retObj = New COpenAPISupportVersion()
            With retObj
                ' Each version object goes through its own Copy rather than being assigned.
                .ImplementVersion = Me.ImplementVersion.Copy()
                .ProtocolVersion = Me.ProtocolVersion.Copy()
            End With


            Copy = retObj
        End Function

        ''' <summary>
        ''' 等価メソッド
        ''' </summary>
        ''' <param name="objInfo">等価比較対象</param>
        ''' <returns>等価比較結果
        ''' True:等価　False:等価出ない
        ''' </returns>
        Public Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean

            ' objInfo must not be Nothing here, unlike in the list's Equals, which checks for it.
            ' Both version objects must compare equal.
            With objInfo
                If Not Me.ImplementVersion.Equals(.ImplementVersion) Then
                    Return False
                End If
                If Not Me.ProtocolVersion.Equals(.ProtocolVersion) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' An ordered, typed list of supported versions built on CollectionBase. Its typed members
    ''' forward to the inner List, and entry order matters for Equals.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Version")> _
    Public Class COpenAPISupportVersionList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' COpenAPISupportVersionのインデックス　インスタンスを取得、設定
        ''' </summary>
        ''' <param name="index">インデックス番号</param>
        ''' <returns>情報
        ''' </returns>
        Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
            Get
                ' The index must lie in 0 to Count - 1, or the inner list throws
                ' ArgumentOutOfRangeException. The cast relies on the typed members having stored
                ' only this entry type.
                Return CType(List(index), COpenAPISupportVersion)
            End Get
            Set(ByVal Value As COpenAPISupportVersion)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' COpenAPISupportVersion　インスタンスを追加
        ''' </summary>
        ''' <param name="value">追加するインスタンス</param>
        ''' <returns>格納されているインデックス番号</returns>
        Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
            ' Returns the position of the new entry, which equals the previous Count, e.g. 0 for
            ' the first entry.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' 指定されたCOpenAPISupportVersionのインデックスを検索
        ''' </summary>
        ''' <param name="value">戻り値となるCOpenAPISupportVersion</param>
        ''' <returns>インデックス番号</returns>
        Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
            ' IndexOf, Contains and Remove go through the inner list's Object.Equals, which
            ' COpenAPISupportVersion doesn't override. They therefore match the same instance, not
            ' an entry with equal field values; IndexOf returns -1 when the instance is absent.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 指定されたインデックス番号にCOpenAPISupportVersionのインスタンスを挿入
        ''' </summary>
        ''' <param name="index">インデックス番号</param>
        ''' <param name="value">挿入するCOpenAPISupportVersion</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
            ' index may equal Count to append; entries from index onward move up by one.
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定されたCOpenAPISupportVersionと等しい最初のインスタンスを削除
        ''' </summary>
        ''' <param name="value">削除するCOpenAPISupportVersionのインスタンス</param>
        Public Sub Remove(ByVal value As COpenAPISupportVersion)
            ' Removes only the first entry that is this same instance. CollectionBase throws
            ' ArgumentException when no such entry is present.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定されたCOpenAPISupportVersionが含まれているか確認
        ''' </summary>
        ''' <param name="value">検索するCOpenAPISupportVersion</param>
        ''' <returns>存在するかを返す</returns>
        Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        '---------------------------------------------------------------------
        '内容のコピーを行う
        '---------------------------------------------------------------------
        Function Copy() As COpenAPISupportVersionList

            Dim counta As Integer
            Dim retObj As New COpenAPISupportVersionList()

            For counta = 0 To Count - 1
                ' Each entry goes through its own Copy, so the new list holds new entry objects in
                ' the same order; an empty list gives an empty copy.
                retObj.Add(Me.Item(counta).Copy())
            Next

            Copy = retObj

        End Function

        '---------------------------------------------------------------------
        '同値比較
        '---------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean

            Dim counta As Integer
            Dim retObject As COpenAPISupportVersion
            Dim SourceObject As COpenAPISupportVersion

            ' A Nothing argument counts as unequal instead of failing.
            If objInfo Is Nothing Then
                Return False
            End If

            ' A length mismatch ends the check before any entry is compared, e.g. 2 entries
            ' against 3 gives False.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For counta = 0 To Me.Count - 1

                retObject = objInfo.Item(counta)
                SourceObject = Me.Item(counta)

                ' Entries are paired by position, so the same entries in a different order compare
                ' unequal. The argument's entry runs the typed, field-by-field Equals against this
                ' list's entry.
                If retObject.Equals(SourceObject) = False Then
                    Return False
                End If

            Next

            Return True

        End Function

    End Class

    ''' <summary>
    ''' OpenAPIVersionInf
    ''' </summary>
    ''' <remarks>
    ''' VersionInf/OpenAPIVersionInf
    ''' </remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Version")> _
    Public Class COpenAPIVersionInf

        ''' <summary>
        ''' サポートするバージョン
        ''' </summary>
        Private mySupportVersion As COpenAPISupportVersionList = New COpenAPISupportVersionList()

        ''' <summary>
        ''' サポートするバージョン
        ''' </summary>
        ''' <remarks>
        ''' VersionInf/OpenAPIVersionInf/SupportVersion
        ''' </remarks>
        Public Property SupportVersion() As COpenAPISupportVersionList
            Get
                Return Me.mySupportVersion
            End Get
            Set(ByVal Value As COpenAPISupportVersionList)
                ' Replacing the list swaps the whole collection. Copy and Equals of this class
                ' call into it, so it must not be Nothing when they run.
                Me.mySupportVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>クラス情報</returns>
        Public Function Copy() As COpenAPIVersionInf
            Dim retObj As COpenAPIVersionInf

            retObj = New COpenAPIVersionInf()

            With retObj
                ' The list's Copy copies each entry, so the result holds none of the source's
                ' entry objects.
                .SupportVersion = Me.SupportVersion.Copy()
            End With


            Copy = retObj
        End Function

        ''' <summary>
        ''' 等価メソッド
        ''' </summary>
        ''' <param name="objInfo">等価比較対象</param>
        ''' <returns>等価比較結果
        ''' True:等価　False:等価出ない
        ''' </returns>
        Public Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean

            ' objInfo must not be Nothing; the result rests entirely on the list's ordered,
            ' entry-by-entry comparison.
            With objInfo
                If Not Me.SupportVersion.Equals(.SupportVersion) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

End Namespace
