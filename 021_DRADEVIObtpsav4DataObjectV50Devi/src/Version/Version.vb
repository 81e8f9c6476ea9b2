' Defines XML-serializable version records that all share the XML type namespace
' "DataObjectV50.Device.Version". They cover MIB version data, OpenAPI support entries with a
' typed list and a holder for that list, and WSDL availability with a major/minor version. Every
' class creates its child objects in field initializers, so a new instance never has a Nothing
' child. Copy builds a new instance and fills each child from that child's own Copy. Equals
' compares children in declaration order and stops at the first difference.
Option Strict On

Imports System
Imports System.Collections
Imports System.Xml.Serialization

Namespace Version

''' <summary>
''' Groups the MIB version, the implementation version and the list of supported versions. Each part
''' is a Common type whose Copy and Equals this class calls.
''' </summary>
<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV50.Device.Version")> Public Class CMibVersionInf
    '/// <summary>
    '/// MIBバージョン
    '/// </summary>
    Private myVersion As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CCommonVersion
    ''' <summary>
    ''' Copy and Equals dereference this part without a check, so it must not be set to Nothing.
    ''' </summary>
    Public Property Version() As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CCommonVersion
        Get
            Return myVersion
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CCommonVersion)
            myVersion = value
        End Set
    End Property


    '/// <summary>
    '/// 実装バージョン情報の一覧
    '/// </summary>
    Private myImplementVersion As New Common.CCommonImplementVersion
    Public Property ImplementVersion() As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CCommonImplementVersion
        Get
            Return myImplementVersion
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CCommonImplementVersion)
            myImplementVersion = value
        End Set
    End Property


    '/// <summary>
    '/// サポートバージョン情報の一覧
    '/// </summary>
    Private mySupportVersion As New Common.CCommonSupportVersionList
    Public Property SupportVersion() As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CCommonSupportVersionList
        Get
            Return mySupportVersion
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CCommonSupportVersionList)
            mySupportVersion = value
        End Set
    End Property

    '/// <summary>
    '/// デフォルトコンストラクタ
    '/// </summary>
    Public Sub New()
    End Sub

    '/// <summary>
    '/// コピー生成
    '/// </summary>
    '/// <returns>コピーインスタンス</returns>
    Public Function Copy() As CMibVersionInf
        Dim rslt As New CMibVersionInf
        With rslt
            ' Children are replaced by their own Copy results rather than shared references.
            .Version = Version.Copy()
            .ImplementVersion = ImplementVersion.Copy()
            .SupportVersion = SupportVersion.Copy()
        End With
        Return rslt
    End Function

    '/// <summary>
    '/// 等価性の判断
    '/// </summary>
    '/// <param name="objInfo">比較対象クラス</param>
    '/// <returns>判定結果</returns>
    Public Function Equals(ByVal objInfo As CMibVersionInf) As Boolean
        ' objInfo must not be Nothing; only the list class checks for that.
        With objInfo

            ' The parts are compared in order, and the first mismatch returns False, so later
            ' parts are not examined.
            If Me.Version.Equals(.Version) = False Then
                Return False
            End If
            If Me.ImplementVersion.Equals(.ImplementVersion) = False Then
                Return False
            End If
            If Me.SupportVersion.Equals(.SupportVersion) = False Then
                Return False
            End If
        End With

        Return True
    End Function

End Class

''' <summary>
''' OpenAPIサポートバージョンオブジェクトのパラメータクラス
''' </summary>
<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV50.Device.Version")> Public Class COpenAPISupportVersion
    '/// <summary>
    '/// 実装バージョン
    '/// </summary>
    Private myImplementVersion As New Common.CCommonImplementVersion
    ''' <summary>
    ''' Holds the implementation version that, together with the protocol version below, makes up
    ''' one OpenAPI support entry.
    ''' </summary>
    Public Property ImplementVersion() As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CCommonImplementVersion
        Get
            Return myImplementVersion
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CCommonImplementVersion)
            myImplementVersion = value
        End Set
    End Property


    '/// <summary>
    '/// プロトコルバージョン
    '/// </summary>
    Private myProtocolVersion As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CCommonVersion
    Public Property ProtocolVersion() As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CCommonVersion
        Get
            Return myProtocolVersion
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CCommonVersion)
            myProtocolVersion = value
        End Set
    End Property

    '/// <summary>
    '/// デフォルトコンストラクタ
    '/// </summary>
    Public Sub New()
    End Sub

    '/// <summary>
    '/// コピー生成
    '/// </summary>
    '/// <returns>コピーインスタンス</returns>
    Public Function Copy() As COpenAPISupportVersion
        Dim rslt As New COpenAPISupportVersion
        With rslt
            .ImplementVersion = ImplementVersion.Copy()
            .ProtocolVersion = ProtocolVersion.Copy()
        End With
        Return rslt
    End Function

    '/// <summary>
    '/// 等価性の判断
    '/// </summary>
    '/// <param name="objInfo">比較対象クラス</param>
    '/// <returns>判定結果</returns>
    Public Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean
        With objInfo

            ' The implementation version is checked first, then the protocol version; both must
            ' match for True.
            If Me.ImplementVersion.Equals(.ImplementVersion) = False Then
                Return False
            End If
            If Me.ProtocolVersion.Equals(.ProtocolVersion) = False Then
                Return False
            End If
        End With
        Return True
    End Function
End Class

''' <summary>
''' Typed list of COpenAPISupportVersion built on CollectionBase; each member passes through to the
''' inherited List with the element type.
''' </summary>
<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV50.Device.Version")> Public Class COpenAPISupportVersionList
    Inherits CollectionBase

    Public Default Property Item(ByVal index As Integer) As COpenAPISupportVersion
        Get
            ' index must lie in 0 to Count-1, otherwise the inner list throws
            ' ArgumentOutOfRangeException.
            Return CType(Me.List(index), COpenAPISupportVersion)
        End Get
        Set(ByVal Value As COpenAPISupportVersion)
            Me.List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
        ' Returns the new item's zero-based position.
        Return (Me.List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
        ' Returns -1 when no item matches.
        Return (Me.List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
        ' index may equal Count, which appends at the end.
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As COpenAPISupportVersion)
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
        Return (Me.List.Contains(value))
    End Function

    Public Function Copy() As COpenAPISupportVersionList
        Dim rslt As New COpenAPISupportVersionList
        Dim nCnt As Integer

        For nCnt = 0 To Me.Count - 1
            ' Me(nCnt) goes through the default Item property. Each entry is copied, so the new
            ' list keeps the order and count without sharing entries.
            rslt.Add(Me(nCnt).Copy)
        Next nCnt

        Return rslt

    End Function

    Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean
        Dim nCnt As Integer

        'エラーチェック
        If objInfo Is Nothing Then
            ' A Nothing argument counts as unequal rather than raising an error.
            Return False
        End If
        If Not objInfo.Count = Me.Count Then
            Return False
        End If

        'メンバーすべて比較
        For nCnt = 0 To Me.Count - 1
            ' Order-sensitive: the same entries in a different order compare unequal, e.g. [A, B]
            ' against [B, A].
            If objInfo(nCnt).Equals(Me(nCnt)) = False Then
                Return False
            End If
        Next nCnt

        Return True
    End Function

End Class


''' <summary>
''' OpenAPIバージョンのパラメータクラス
''' </summary>
<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV50.Device.Version")> Public Class COpenAPIVersionInf

    ''' <summary>
    ''' Created at construction, so Copy and Equals always have a list to work on.
    ''' </summary>
    Private mySupportVersion As New COpenAPISupportVersionList
    Public Property SupportVersion() As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Version.COpenAPISupportVersionList
        Get
            Return mySupportVersion
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Version.COpenAPISupportVersionList)
            mySupportVersion = value
        End Set
    End Property


    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' コピー生成
    ''' </summary>
    ''' <returns>コピーインスタンス</returns>
    Public Function Copy() As COpenAPIVersionInf
        Dim rslt As New COpenAPIVersionInf

        With rslt
            .SupportVersion = Me.SupportVersion.Copy()
        End With

        Return rslt
    End Function

    ''' <summary>
    ''' 等価性の判断
    ''' </summary>
    ''' <param name="objInfo">比較対象クラス</param>
    ''' <returns>判定結果</returns>
    Public Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean
        With objInfo

            ' Delegates to COpenAPISupportVersionList.Equals, which also returns False when the
            ' other list is Nothing.
            If Not Me.SupportVersion.Equals(objInfo.SupportVersion) Then
                Return False
            End If

        End With

        Return True
    End Function

End Class

''' <summary>
''' WSDL情報クラス
''' </summary>
<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV50.Device.Version")> Public Class CWsdl
    ''' <summary>
    ''' WSDL利用可否フラグ
    ''' </summary>
    Private myEnable As String = ""
    ''' <summary>
    ''' Enable starts as an empty string rather than Nothing, so Equals on a new instance has a
    ''' string to call Equals on.
    ''' </summary>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property

    ''' <summary>
    ''' WSDLバージョン
    ''' </summary>
    Private myVersion As New CWsdlVersion
    Public Property Version() As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Version.CWsdlVersion
        Get
            Return myVersion
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Version.CWsdlVersion)
            myVersion = value
        End Set
    End Property

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' コピー生成
    ''' </summary>
    ''' <returns>コピーインスタンス</returns>
    Public Function Copy() As CWsdl
        Dim rslt As New CWsdl

        With rslt
            .Enable = Me.Enable
            ' Enable is a string and can be assigned directly. Version needs its own Copy so the
            ' two records do not share one CWsdlVersion.
            .Version = Me.Version.Copy()
        End With

        Return rslt
    End Function

    ''' <summary>
    ''' 等価性の判断
    ''' </summary>
    ''' <param name="objInfo">比較対象クラス</param>
    ''' <returns>判定結果</returns>
    Public Function Equals(ByVal objInfo As CWsdl) As Boolean
        With objInfo

            ' Case-sensitive comparison of the flag text, followed by the version's Major and
            ' Minor.
            If Me.Enable.Equals(.Enable) = False Then
                Return False
            End If

            If Me.Version.Equals(.Version) = False Then
                Return False
            End If

        End With

        Return True
    End Function
End Class


''' <summary>
''' WSDLバージョンクラス
''' </summary>
<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV50.Device.Version")> Public Class CWsdlVersion
    ''' <summary>
    ''' メジャーID
    ''' </summary>
    Private myMajor As String = ""
    ''' <summary>
    ''' Major and Minor both start as empty strings, so two new instances compare equal.
    ''' </summary>
    Public Property Major() As String
        Get
            Return myMajor
        End Get
        Set(ByVal value As String)
            myMajor = value
        End Set
    End Property


    ''' <summary>
    ''' マイナーID
    ''' </summary>
    Private myMinor As String = ""
    Public Property Minor() As String
        Get
            Return myMinor
        End Get
        Set(ByVal value As String)
            myMinor = value
        End Set
    End Property

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' コピー生成
    ''' </summary>
    ''' <returns>コピーインスタンス</returns>
    Public Function Copy() As CWsdlVersion
        Dim rslt As New CWsdlVersion

        With rslt
            ' Plain string assignment is enough, since strings cannot be changed in place.
            .Major = Me.Major
            .Minor = Me.Minor
        End With

        Return rslt
    End Function

    ''' <summary>
    ''' 等価性の判断
    ''' </summary>
    ''' <param name="objInfo">比較対象クラス</param>
    ''' <returns>判定結果</returns>
    Public Function Equals(ByVal objInfo As CWsdlVersion) As Boolean
        With objInfo

            ' Exact, case-sensitive text comparison: "1" and "01" count as different versions.
            If Me.Major.Equals(.Major) = False Then
                Return False
            End If
            If Me.Minor.Equals(.Minor) = False Then
                Return False
            End If
        End With

        Return True
    End Function

End Class


End Namespace
