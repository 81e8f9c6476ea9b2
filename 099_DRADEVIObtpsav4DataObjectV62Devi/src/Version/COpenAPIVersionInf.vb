' Describes supported OpenAPI versions. Each entry pairs an implemented interface version with a
' protocol version, a typed list holds the entries in order, and COpenAPIVersionInf wraps that
' list for XML serialization. Copy works top-down: each level creates a new object and fills it
' from its children's Copy. Equals also works top-down and stops at the first difference. The
' list's Equals is order-sensitive and compares entries field by field, while its IndexOf,
' Contains and Remove rely on the base list's object equality.
#Region "Option"
Option Explicit On
Option Strict On
#End Region

#Region "Imports"
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
#End Region

Namespace Version

    ''' <summary>
    ''' OpenAPI対応バージョン情報構造体
    ''' </summary>
    ''' <remarks>
    ''' OpenAPI対応バージョン情報構造
    ''' </remarks>
    <XmlType([Namespace]:="DataObjectV62.Device.Version")> _
    Public Class COpenAPISupportVersion

#Region "Member"
        ''' <summary>OpenAPI実装IFバージョン</summary>
        Private myImplementVersion As CCommonImplementVersion
        ''' <summary>OpenAPI通信バージョン</summary>
        Private myProtocolVersion As CCommonVersion
#End Region

#Region "Constractor & Destructor"
        ''' <summary>
        ''' Both parts start as new objects, so Copy and Equals can use the fields without Nothing
        ''' checks.
        ''' </summary>
        Public Sub New()
            myImplementVersion = New CCommonImplementVersion()
            myProtocolVersion = New CCommonVersion()
        End Sub

#End Region

#Region "Method"
        ''' <summary>
        ''' インスタンスのコピーオブジェクトを作成
        ''' </summary>
        ''' <returns>ｺﾋﾟｰインスタンス</returns>
        Public Function Copy() As COpenAPISupportVersion
            ' The parts made by this constructor call are replaced below by copies of this
            ' instance's parts.
            Dim ret As New COpenAPISupportVersion()

            Dim copyImplementVersion As CCommonImplementVersion = Me.myImplementVersion.Copy
            Dim copyProtocolVersion As CCommonVersion = Me.myProtocolVersion.Copy

            ret.ImplementVersion = copyImplementVersion
            ret.ProtocolVersion = copyProtocolVersion

            Return ret
        End Function

        ''' <summary>
        ''' Reads the other instance's private fields, which VB allows within the same class.
        ''' ImplementVersion is compared before ProtocolVersion. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean
            With objInfo
                If Not Me.myImplementVersion.Equals(.myImplementVersion) Then Return False
                If Not Me.myProtocolVersion.Equals(.myProtocolVersion) Then Return False
            End With
            Return True
        End Function

#End Region

#Region "Property"
        ''' <summary>
        ''' OpenAPI実装IFバージョン
        ''' </summary>
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return Me.myImplementVersion
            End Get
            Set(ByVal Value As CCommonImplementVersion)
                Me.myImplementVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' OpenAPI通信バージョン
        ''' </summary>
        Public Property ProtocolVersion() As CCommonVersion
            Get
                Return Me.myProtocolVersion
            End Get
            Set(ByVal Value As CCommonVersion)
                Me.myProtocolVersion = Value
            End Set
        End Property
#End Region
    End Class

    ''' <summary>
    ''' OpenAPI対応バージョン情報リスト構造体
    ''' </summary>
    ''' <remarks>
    ''' OpenAPI対応バージョン情報リスト構造
    ''' </remarks>
    <XmlType([Namespace]:="DataObjectV62.Device.Version")> _
    Public Class COpenAPISupportVersionList
        Inherits CollectionBase

#Region "Constractor & Destructor"
        ''' <summary>
        ''' Starts empty. Count, Clear and RemoveAt are inherited from CollectionBase.
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' The index is zero-based. An index outside 0 to Count-1 throws
        ''' ArgumentOutOfRangeException from the base list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
            Get
                Return CType(List.Item(index), COpenAPISupportVersion)
            End Get
            Set(ByVal Value As COpenAPISupportVersion)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Appends at the end and returns the new entry's zero-based position, which is 0 for the
        ''' first entry.
        ''' </summary>
        Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Searches with Object.Equals, which the entry type does not override. Only the same
        ''' instance is found, not an equal copy, and -1 means it is absent. Contains uses the same
        ''' rule.
        ''' </summary>
        Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Matches by instance, the same way IndexOf does, so passing an equal copy does not select
        ''' the stored entry.
        ''' </summary>
        Public Sub Remove(ByVal value As COpenAPISupportVersion)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds a new list in the same order, where each entry is a new object from its own Copy.
        ''' Adding, removing or replacing entries in one list therefore leaves the other unchanged.
        ''' </summary>
        Public Function Copy() As COpenAPISupportVersionList
            Dim cnt As Integer
            Dim copyInstance As New COpenAPISupportVersionList()

            'プロパティのコピー
            For cnt = 0 To Me.Count - 1
                copyInstance.Add(Me(cnt).Copy)
            Next
            Return copyInstance
        End Function

        ''' <summary>
        ''' Nothing, or a different Count, gives False before any entry is compared; lists of 2 and
        ''' 3 entries stop at the Count check. Entries are then compared by position, so the same
        ''' entries in a different order are unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean
            Dim cnt As Integer
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            'プロパティの比較
            For cnt = 0 To Me.Count - 1
                ' The argument is typed, so this calls the entry's field-by-field Equals rather
                ' than testing whether the two are the same instance.
                If Not objInfo.Item(cnt).Equals(Me.Item(cnt)) Then Return False
            Next

            Return True
        End Function
#End Region

    End Class

    ''' <summary>
    ''' OpenAPI対応バージョン情報
    ''' </summary>
    ''' <remarks>
    ''' OpenAPI対応バージョン情報構造
    ''' </remarks>
    <XmlType([Namespace]:="DataObjectV62.Device.Version")> _
    Public Class COpenAPIVersionInf
#Region "Member"
        ''' <summary>OpenAPI対応プロトコルリスト</summary>
        Private mySupportVersion As COpenAPISupportVersionList
#End Region

#Region "Constractor & Destructor"
        Public Sub New()
            ' The list starts empty rather than Nothing, so Copy and Equals need no check.
            mySupportVersion = New COpenAPISupportVersionList()
        End Sub

#End Region

#Region "Method"
        ''' <summary>
        ''' インスタンスのコピーオブジェクトを作成
        ''' </summary>
        ''' <returns>ｺﾋﾟｰインスタンス</returns>
        Public Function Copy() As COpenAPIVersionInf
            Dim copyInstance As New COpenAPIVersionInf()

            'プロパティのコピー
            With copyInstance
                ' The list is rebuilt entry by entry through its own Copy.
                .SupportVersion = Me.SupportVersion.Copy()
            End With

            Return copyInstance
        End Function

        Public Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean
            With objInfo
                ' Returns False when objInfo's list is Nothing, because the list's Equals checks
                ' for that first. objInfo itself must not be Nothing.
                If Not Me.mySupportVersion.Equals(.SupportVersion) Then Return False
            End With
            Return True
        End Function

#End Region

#Region "Property"
        ''' <summary>
        ''' OpenAPI対応プロトコルリスト
        ''' </summary>
        Public Property SupportVersion() As COpenAPISupportVersionList
            Get
                Return Me.mySupportVersion
            End Get
            Set(ByVal Value As COpenAPISupportVersionList)
                ' Accepts Nothing, after which Copy and Equals on this instance throw.
                Me.mySupportVersion = Value
            End Set
        End Property

#End Region

    End Class
End Namespace
