' Holds OpenAPI version support data as a tree of objects for XML serialization.
' COpenAPIVersionInf owns one COpenAPISupportVersionList, which is a typed CollectionBase of
' COpenAPISupportVersion entries; each entry pairs an implement version with a protocol version.
' At every level, the parameterless constructor fills each member with a fresh object. Copy builds
' a new object and fills it by calling Copy one level down, and Equals compares member by member
' by calling Equals one level down. Copy and Equals therefore expect members that are not Nothing,
' which the constructors provide unless a setter later stores Nothing.
Option Strict On

Imports System.Collections
Imports System.Xml.Serialization

#Region "OpenAPI対応Versionクラス"
Namespace Version
    ''' <summary>
    ''' OpenAPI対応Versionクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.Version")> _
    Public Class COpenAPISupportVersion


#Region "プロパティ"
        ''' <summary>
        ''' Implement　Versionプロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Private myImplementVersion As Common.CCommonImplementVersion
        ''' <summary>
        ''' The setter accepts Nothing, and Copy and Equals then raise NullReferenceException when
        ''' they call through this member.
        ''' </summary>
        Public Property ImplementVersion() As Common.CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal value As Common.CCommonImplementVersion)
                myImplementVersion = value
            End Set
        End Property

        ''' <summary>
        ''' Protocol Versionプロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Private myProtocolVersion As Common.CCommonVersion
        Public Property ProtocolVersion() As Common.CCommonVersion
            Get
                Return myProtocolVersion
            End Get
            Set(ByVal value As Common.CCommonVersion)
                myProtocolVersion = value
            End Set
        End Property
#End Region

#Region "メソッド"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both members start as new objects so Copy and Equals can call through them without
            ' null checks; XmlSerializer also needs this public parameterless constructor before
            ' it sets properties from the XML.
            ImplementVersion = New Common.CCommonImplementVersion()
            ProtocolVersion = New Common.CCommonVersion()
        End Sub

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピー結果</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPISupportVersion
            Dim objResult As New COpenAPISupportVersion()

            With objResult
                ' Each member is replaced by the result of its own Copy, so objResult does not
                ' hold Me's member objects; how much is shared below them depends on those types'
                ' Copy.
                .ImplementVersion = ImplementVersion.Copy()
                .ProtocolVersion = ProtocolVersion.Copy()
            End With

            Copy = objResult
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean

            ' objInfo must not be Nothing, because reading .ImplementVersion on it raises
            ' NullReferenceException; the list's Equals, by contrast, returns False for Nothing.
            With objInfo
                ' Returns False at the first difference, so ProtocolVersion is compared only when
                ' the implement versions already match.
                If Not Me.ImplementVersion.Equals(.ImplementVersion) Then
                    Equals = False
                    Exit Function
                End If

                If Not Me.ProtocolVersion.Equals(.ProtocolVersion) Then
                    Equals = False
                    Exit Function
                End If
            End With

            Equals = True
        End Function
#End Region
    End Class

    ''' <summary>
    ''' OpenAPI対応Versionリストクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.Version")> _
    Public Class COpenAPISupportVersionList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
            Get
                ' An index below 0 or not below Count raises ArgumentOutOfRangeException from the
                ' underlying list.
                Return CType(List.Item(index), COpenAPISupportVersion)
            End Get
            Set(ByVal Value As COpenAPISupportVersion)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 追加
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
            ' Returns the zero-based position of the new entry; for example, the first Add on an
            ' empty list returns 0 and the next returns 1.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' インデックスの取得
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
            ' The underlying list matches entries with Object.Equals(Object), which the typed
            ' Equals methods in this file do not override, so IndexOf, Contains and Remove find an
            ' entry only when it is the same object, not when it has equal versions.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 挿入
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
            ' Entries at index and after move up by one; index may equal Count, which appends.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As COpenAPISupportVersion)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 検索
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピー結果</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPISupportVersionList
            Dim objResult As New COpenAPISupportVersionList()
            Dim intCount As Integer

            ' For an empty list the loop runs zero times and returns an empty list; otherwise each
            ' entry is copied through its own Copy, so the result holds new entries in the same
            ' order.
            For intCount = 0 To (Me.Count - 1)
                objResult.Add(Me.Item(intCount).Copy)
            Next

            Copy = objResult
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean
            ' Nothing gives False instead of an exception, and a count mismatch gives False before
            ' any entry is compared.
            If objInfo Is Nothing Then
                Equals = False
                Exit Function
            End If

            If objInfo.Count <> Me.Count Then
                Equals = False
                Exit Function
            End If

            For intCount As Integer = 0 To (Me.Count - 1)

                ' Entries are compared by position, so order matters: [A, B] and [B, A] with
                ' different A and B give False even though both lists hold the same entries.
                If Not (objInfo.Item(intCount).Equals(Me.Item(intCount))) Then
                    Equals = False
                    Exit Function
                End If
            Next

            ' Reached only when every position matched; two empty lists also give True.
            Equals = True

        End Function
    End Class

    ''' <summary>
    ''' OpenAPIバージョン対応情報クラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.Version")> _
    Public Class COpenAPIVersionInf

#Region "プロパティ"
        ''' <summary>
        ''' バージョン情報プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Private mySupportVersion As COpenAPISupportVersionList
        Public Property SupportVersion() As COpenAPISupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal value As COpenAPISupportVersionList)
                mySupportVersion = value
            End Set
        End Property
#End Region

#Region "メソッドの定義"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starts as an empty list so Copy and Equals work before any version is added; XML
            ' deserialization can replace it through the setter.
            mySupportVersion = New COpenAPISupportVersionList()
        End Sub

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピー結果</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPIVersionInf
            Dim objResult As New COpenAPIVersionInf()

            With objResult
                ' The list's Copy copies every entry, so adding entries to or removing them from
                ' the copy's list leaves Me's list unchanged.
                .SupportVersion = SupportVersion.Copy()

            End With

            Copy = objResult
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean

            With objInfo
                ' objInfo must not be Nothing. If objInfo's SupportVersion is Nothing, the list's
                ' Equals returns False, while a Nothing SupportVersion on Me raises
                ' NullReferenceException.
                If Not Me.SupportVersion.Equals(.SupportVersion) Then
                    Equals = False
                    Exit Function
                End If
            End With

            Equals = True
        End Function
#End Region
    End Class
End Namespace


#End Region
