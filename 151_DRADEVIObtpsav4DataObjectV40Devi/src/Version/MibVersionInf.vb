' Data holders for device version information: MIB version details, OpenAPI supported versions,
' and WSDL enable flag and version. Each class builds all its parts in its constructor, so the
' properties are set on a new instance. Copy builds a fresh instance and fills it by calling Copy
' on each part, and Equals checks the parts in turn and returns False on the first difference. The
' two list classes are typed CollectionBase wrappers whose Copy and Equals walk the items in
' order.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common

Namespace Version
    ''' <summary>
    ''' MiBバージョン情報を格納するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV40.Device.Version")> _
    Public Class CMibVersionInf

#Region " Constructor / Destructor"
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' All three parts are created here, so Copy and Equals can call into them without a
            ' null check on a new instance.
            myVersion = New CCommonVersion
            myImplementVersion = New CCommonImplementVersion
            mySupportVersion = New CCommonSupportVersionList
        End Sub
#End Region

#Region " Properties "
        ''' <summary>
        ''' バージョン情報の取得・設定を行う
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Version() As CCommonVersion
            Get
                Return Me.myVersion
            End Get
            Set(ByVal value As CCommonVersion)
                Me.myVersion = value
            End Set
        End Property
        ''' <summary>
        ''' MFPの機器情報が保有するバージョン情報の取得・設定を行う
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return Me.myImplementVersion
            End Get
            Set(ByVal value As CCommonImplementVersion)
                Me.myImplementVersion = value
            End Set
        End Property
        ''' <summary>
        ''' MFPが保有するサポートバージョン情報リストを取得・設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SupportVersion() As CCommonSupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal value As CCommonSupportVersionList)
                mySupportVersion = value
            End Set
        End Property

#End Region

#Region " Private Member "
        ''' <summary>
        ''' Fields sit below the properties but are set in the constructor and replaced in Copy.
        ''' </summary>
        Private myVersion As CCommonVersion
        Private myImplementVersion As CCommonImplementVersion
        Private mySupportVersion As CCommonSupportVersionList
#End Region

#Region " Methods "
        ''' <summary>
        ''' 呼び出し元に設定を適用させる 
        ''' </summary>
        ''' <returns>自分自身をコピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMibVersionInf
            Dim bResult As New CMibVersionInf
            With bResult
                ' Each part is filled by its own Copy, so the result's parts are new objects
                ' returned by those methods.
                .Version = Me.Version.Copy
                .ImplementVersion = Me.ImplementVersion.Copy
                .SupportVersion = Me.SupportVersion.Copy
            End With
            Return bResult
        End Function

        ''' <summary>
        ''' オブジェクトの内容の比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>内容が同一ならTrue、異なればFalse</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMibVersionInf) As Boolean
            With objInfo
                ' objInfo must not be Nothing. The parts are compared in order, and the first
                ' mismatch returns False.
                If Me.Version.Equals(.Version) = False Then Return False
                If Me.ImplementVersion.Equals(.ImplementVersion) = False Then Return False
                If Me.SupportVersion.Equals(.SupportVersion) = False Then Return False
            End With
            Return True
        End Function
#End Region
    End Class

    ''' <summary>
    ''' OpenAPI Supoort VersionInfoを格納するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV40.Device.Version")> _
    Public Class COpenAPISupportVersion

#Region "Fields"
        ''' <summary>
        ''' Both versions are created in the constructor and replaced by copies in Copy.
        ''' </summary>
        Private myImplementVersion As CCommonImplementVersion
        Private myProtocolVersion As CCommonVersion
#End Region

#Region " Constructor / Destructor"
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myImplementVersion = New CCommonImplementVersion
            Me.myProtocolVersion = New CCommonVersion
        End Sub
#End Region

#Region " Properties "
        ''' <summary>
        ''' Implement Versionの取得・設定を行う
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return Me.myImplementVersion
            End Get
            Set(ByVal value As CCommonImplementVersion)
                Me.myImplementVersion = value
            End Set
        End Property
        ''' <summary>
        ''' Protocol Versionの取得・設定を行う
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProtocolVersion() As CCommonVersion
            Get
                Return Me.myProtocolVersion
            End Get
            Set(ByVal value As CCommonVersion)
                Me.myProtocolVersion = value
            End Set
        End Property

#End Region

#Region " Methods "
        ''' <summary>
        ''' 呼び出し元の設定を適応させる
        ''' </summary>
        ''' <returns>自分自身をコピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPISupportVersion
            Dim bResult As New COpenAPISupportVersion
            With bResult
                ' Each version is filled by its own Copy before the result is returned.
                .ImplementVersion = Me.ImplementVersion.Copy
                .ProtocolVersion = Me.ProtocolVersion.Copy
            End With
            Return bResult
        End Function

        ''' <summary>
        ''' オブジェクトの内容の比較
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>内容が同一ならtrue,異なればfalse</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean
            With objInfo
                ' objInfo must not be Nothing; the implement version is checked first, then the
                ' protocol version.
                If Me.ImplementVersion.Equals(.ImplementVersion) = False Then Return False
                If Me.ProtocolVersion.Equals(.ProtocolVersion) = False Then Return False
            End With
            Return True
        End Function
#End Region
    End Class

    ''' <summary>
    ''' COpenAPISupportVersionのリストを格納するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV40.Device.Version")> _
    Public Class COpenAPISupportVersionList
        Inherits System.Collections.CollectionBase

#Region "Constructor"
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Methods"

        ''' <summary>
        ''' indexにより値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
            Get
                ' index must lie in 0 to Count - 1, otherwise the inner list throws
                ' ArgumentOutOfRangeException.
                Return CType(Me.List(index), COpenAPISupportVersion)
            End Get
            Set(ByVal value As COpenAPISupportVersion)
                Me.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' MiBVersionにOpenAPISupprtVersionを追加する
        ''' </summary>
        ''' <param name="value">OpenAPISupportVersionオブジェクト</param>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException in its default validation;
            ' no limit on count is applied.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' OpenAPISupportVersionを検索する
        ''' </summary>
        ''' <param name="value">OpenAPISupportVersion</param>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
            ' IndexOf, Contains and Remove use Object.Equals, which the typed Equals overload does
            ' not override, so they find only the same instance and not an entry with equal
            ' content.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' OpenAPISupportVersionを挿入する
        ''' </summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">OpenAPISupportVersion</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, _
                ByVal value As COpenAPISupportVersion)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' OpenAPISupportVersionを削除する
        ''' </summary>
        ''' <param name="value">OpenAPISupportVersion</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As COpenAPISupportVersion)
            ' CollectionBase throws ArgumentException when the instance is not in the list.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' OpenAPISupportVersionを包含するか取得する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' 呼び出し元の内容を呼び出し元に適応する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPISupportVersionList
            Dim bResult As New COpenAPISupportVersionList
            ' Each entry is copied through its own Copy in the same order, so the lists share no
            ' entries.
            For loopIndex As Integer = 0 To Me.Count - 1
                bResult.Add(Me.Item(loopIndex).Copy)
            Next
            Return bResult
        End Function

        ''' <summary>
        ''' オブジェクト比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean
            ' A Nothing argument or a different count returns False before any element is
            ' compared.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            ' The comparison is order-sensitive, and each pair uses the typed content Equals
            ' because Item returns the element type.
            For loopIndex As Integer = 0 To Me.Count - 1
                If objInfo.Item(loopIndex).Equals(Me.Item(loopIndex)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' OpenAPIVersioninfoを格納するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV40.Device.Version")> _
    Public Class COpenAPIVersionInf

#Region "Private Member"
        ''' <summary>
        ''' The only part of this class; created in the constructor and replaced by a copy in Copy.
        ''' </summary>
        Private mySupportVersion As COpenAPISupportVersionList

#End Region

#Region "Constructor"
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            mySupportVersion = New COpenAPISupportVersionList
        End Sub
#End Region

#Region "Properties"
        ''' <summary>
        ''' OpenAPIが保有するサポートバージョン情報の取得・設定を行う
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

#End Region

#Region "Method"
        ''' <summary>
        ''' 呼び出し元の内容を呼び出し元に適応
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPIVersionInf
            Dim bResult As New COpenAPIVersionInf
            With bResult
                ' The list is copied entry by entry, so the new object does not share entries with
                ' this one.
                .SupportVersion = Me.SupportVersion.Copy
            End With
            Return bResult
        End Function

        ''' <summary>
        ''' オブジェクト比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean
            With objInfo
                ' objInfo must not be Nothing. A Nothing list on objInfo compares unequal, while a
                ' Nothing list on this instance throws.
                If Me.SupportVersion.Equals(.SupportVersion) = False Then Return False
            End With
            Return True
        End Function
#End Region
    End Class

    ''' <summary>
    ''' WSDL(OpenAPI)の情報を格納するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV40.Device.Version")> _
    Public Class CWsdl

#Region " Constructor / Destructor"
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Enable starts blank and Version starts as a new object, so Equals can be called on
            ' both on a new instance.
            myEnable = ""
            myVersion = New CWsdlVersion
        End Sub

#End Region

#Region " Properties "
        ''' <summary>
        ''' Wsdlの有効・無効情報を取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable As String
            Get
                Return myEnable
            End Get
            Set(Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' WSDLのバージョン情報を取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Version As CWsdlVersion
            Get
                Return myVersion
            End Get
            Set(value As CWsdlVersion)
                myVersion = value
            End Set
        End Property


#End Region

#Region " Private Member "
        ''' <summary>
        ''' Enable is free text with no parsing or fixed values; Version is replaced by a copy in
        ''' Copy.
        ''' </summary>
        Private myEnable As String
        Private myVersion As CWsdlVersion

#End Region

#Region " Method "
        ''' <summary>
        ''' 呼び出し元に設定を適用
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWsdl
            Dim bResult As New CWsdl
            With bResult
                ' Enable is an immutable string and is assigned directly; only Version needs its
                ' own Copy.
                .Enable = Me.Enable
                .Version = Me.Version.Copy
            End With
            Return bResult
        End Function
        ''' <summary>
        ''' オブジェクトの比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWsdl) As Boolean
            With objInfo
                ' objInfo must not be Nothing, and this instance's Enable must be set. The
                ' comparison is case-sensitive.
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Version.Equals(.Version) = False Then Return False
            End With
            Return True
        End Function

#End Region
    End Class

    ''' <summary>
    ''' WSDL(OpenAPI)バージョン情報を格納するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV40.Device.Version")> _
    Public Class CWsdlVersion
#Region " Constructor / Destructor"
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both numbers start blank so that Equals can call into them on a new instance.
            myMajor = ""
            myMinor = ""
        End Sub

#End Region

#Region " Properties "
        ''' <summary>
        ''' Majorバージョンを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Major As String
            Get
                Return myMajor
            End Get
            Set(value As String)
                myMajor = value
            End Set

        End Property
        ''' <summary>
        ''' Minorバージョンを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Minor As String
            Get
                Return myMinor
            End Get
            Set(value As String)
                myMinor = value
            End Set
        End Property


#End Region

#Region " Private Member "
        ''' <summary>
        ''' Major and Minor are kept as text, so "2" and "02" are different values to Equals.
        ''' </summary>
        Private myMajor As String
        Private myMinor As String

#End Region

#Region " Method "
        ''' <summary>
        ''' 呼び出し元に設定を適用させる
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWsdlVersion
            Dim bResult As New CWsdlVersion
            With bResult
                ' Both fields are immutable strings, so assigning them is enough for an
                ' independent copy.
                .Major = Me.Major
                .Minor = Me.Minor
            End With
            Return bResult
        End Function

        ''' <summary>
        ''' オブジェクトの内容確認
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWsdlVersion) As Boolean
            With objInfo
                ' objInfo must not be Nothing and both strings on this instance must be set. The
                ' comparison is ordinal and case-sensitive, and Minor is checked only when Major
                ' matches.
                If Me.Major.Equals(.Major) = False Then Return False
                If Me.Minor.Equals(.Minor) = False Then Return False
            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
