' Records WSDL support as an enable text plus a major/minor version pair, all stored as strings
' for XML serialization. CWsdl owns a CWsdlVersion. Copy and Equals on CWsdl handle the enable
' text first and then call the same method on the version; Equals stops at the first difference.
#Region "Option"
Option Explicit On
Option Strict On
#End Region

#Region "Imports"
Imports System.Xml.Serialization
#End Region

Namespace Version

    ''' <summary>WSDL対応状態/有効状態/WSDLバージョン構造体</summary>
    <XmlType([Namespace]:="DataObjectV62.Device.Version")> _
    Public Class CWsdl

#Region "Member"
        ''' <summary>
        ''' Free text that starts empty. Nothing here interprets it or limits it to particular
        ''' values.
        ''' </summary>
        Private myEnable As String
        Private myVersion As CWsdlVersion
#End Region

#Region "Constractor & Destructor"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            myEnable = ""
            ' The version starts as an object with empty numbers, not Nothing, so Copy and Equals
            ' can call into it.
            myVersion = New CWsdlVersion()
        End Sub
#End Region

#Region "Method"

        ''' <summary>
        ''' Enable is assigned directly because strings are immutable. The version goes through
        ''' CWsdlVersion.Copy, which builds a separate object.
        ''' </summary>
        Public Function Copy() As CWsdl
            Dim copyInstance As New CWsdl()

            With copyInstance
                .Enable = Me.Enable
                .Version = Me.Version.Copy()
            End With

            Return copyInstance
        End Function

        ''' <summary>
        ''' Compares Enable first, exactly and case-sensitively, and then the version. objInfo must
        ''' not be Nothing, and a Nothing Enable on this instance also throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWsdl) As Boolean

            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Version.Equals(.Version) Then Return False
            End With
            Return True
        End Function
#End Region

#Region "Property"

        ''' <summary>WSDLの対応状態</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>WSDLのバージョン</summary>
        Public Property Version() As CWsdlVersion
            Get
                Return myVersion
            End Get
            Set(value As CWsdlVersion)
                myVersion = value
            End Set
        End Property
#End Region

    End Class

    ''' <summary>WSDLバージョン構造体</summary>
    <XmlType([Namespace]:="DataObjectV62.Device.Version")> _
    Public Class CWsdlVersion

#Region "Member"
        Private myMajor As String
        Private myMinor As String
#End Region

#Region "Constractor & Destructor"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' Both numbers start as empty strings, so two newly made versions are equal.
            myMajor = ""
            myMinor = ""
        End Sub
#End Region

#Region "Method"

        Public Function Copy() As CWsdlVersion
            Dim copyInstance As New CWsdlVersion()

            With copyInstance
                .Major = Me.Major
                .Minor = Me.Minor
            End With

            Return copyInstance
        End Function

        ''' <summary>
        ''' Numbers are compared as text, so "1" and "01" are unequal, and this gives equality only,
        ''' not an ordering.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWsdlVersion) As Boolean

            With objInfo
                If Not Me.Major.Equals(.Major) Then Return False
                If Not Me.Minor.Equals(.Minor) Then Return False
            End With
            Return True
        End Function
#End Region

#Region "Property"

        ''' <summary>メジャー番号</summary>
        Public Property Major As String
            Get
                Return myMajor
            End Get
            Set(value As String)
                myMajor = value
            End Set
        End Property

        ''' <summary>マイナー番号</summary>
        Public Property Minor As String
            Get
                Return myMinor
            End Get
            Set(value As String)
                myMinor = value
            End Set
        End Property

#End Region

    End Class

End Namespace
