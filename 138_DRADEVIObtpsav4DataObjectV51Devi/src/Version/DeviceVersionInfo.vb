' Defines three XML-serializable version holders in the DataObjectV51.Device.Version namespace. A
' MIB record is built from a common version, an implement version and a supported-version list. A
' WSDL record pairs an enable string with a nested major/minor version, and the third class is
' that major/minor pair. Each class creates its members with New, so a fresh instance has no
' Nothing children. Copy rebuilds child objects through their own Copy, and Equals compares member
' by member and stops at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common

Namespace Version
#Region "MIB"
    <XmlType(Namespace:="DataObjectV51.Device.Version")> _
    Public Class CMibVersionInf

#Region "メンバ"
        ''' <summary>
        ''' Members start as new objects, so Copy and Equals can call into them on a fresh instance;
        ''' giving a setter Nothing would make those calls throw.
        ''' </summary>
        Private myVersion As New CCommonVersion
        Private myImplementVersion As New CCommonImplementVersion
        Private mySupportVersion As New CCommonSupportVersionList

#End Region

#Region "プロパティ"
        Public Property Version() As CCommonVersion
            Get
                Return myVersion
            End Get
            Set(ByVal Value As CCommonVersion)
                myVersion = Value
            End Set
        End Property

        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal Value As CCommonImplementVersion)
                myImplementVersion = Value
            End Set
        End Property

        Public Property SupportVersion() As CCommonSupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal Value As CCommonSupportVersionList)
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
        Public Function Copy() As CMibVersionInf
            Dim retObj As New CMibVersionInf
            With retObj
                ' Each child is replaced by the result of its own Copy rather than by the same
                ' reference.
                .Version = Me.Version.Copy
                .ImplementVersion = Me.ImplementVersion.Copy
                .SupportVersion = Me.SupportVersion.Copy
            End With
            Copy = retObj
        End Function


        ''' <summary>
        ''' オブジェクト内容比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象MIB版数情報</param>
        ''' <returns>True:等しい、False:等しくない</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CMibVersionInf) As Boolean

            With objInfo
                ' Children are compared through their own Equals in a fixed order, Version first;
                ' the first mismatch returns False, and a Nothing objInfo throws
                ' NullReferenceException on the first member access.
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

#End Region

    End Class
#End Region

#Region "WSDL"
    <XmlType(Namespace:="DataObjectV51.Device.Version")> _
    Public Class CWsdl

#Region "メンバ"
        ''' <summary>
        ''' Enable starts as a non-Nothing string, so Equals can call Enable.Equals on a new
        ''' instance.
        ''' </summary>
        Private myEnable As String = ""
        Private myVersion As New CWsdlVersion
#End Region

#Region "プロパティ"

        ''' <summary>
        ''' WSDLバージョン有効フラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' WSDLバージョン情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Version() As CWsdlVersion
            Get
                Return myVersion
            End Get
            Set(ByVal Value As CWsdlVersion)
                myVersion = Value
            End Set
        End Property
#End Region

#Region "メソッド"
        ''' <summary>
        ''' オブジェクト複製メソッド(自クラスを返却)
        ''' </summary>
        ''' <returns>自オブジェクトの複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWsdl
            Dim retObj As New CWsdl
            With retObj
                .Enable = Me.Enable
                ' Enable is an immutable String, so its reference is copied, while Version gets a
                ' new CWsdlVersion from its Copy.
                .Version = Me.Version.Copy
            End With
            Copy = retObj
        End Function

        ''' <summary>
        ''' オブジェクト内容比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象WSDL版数情報</param>
        ''' <returns>True:等しい、False:等しくない</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWsdl) As Boolean

            With objInfo
                ' String.Equals is ordinal, so a case-only difference in Enable makes the records
                ' unequal.
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Version.Equals(.Version) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
#End Region

    End Class

    <XmlType(Namespace:="DataObjectV51.Device.Version")> _
    Public Class CWsdlVersion

#Region "メンバ"
        ''' <summary>
        ''' Both parts are kept as text rather than numbers, so Equals treats "01" and "1" as
        ''' different.
        ''' </summary>
        Private myMajor As String = ""
        Private myMinor As String = ""
#End Region

#Region "プロパティ"

        ''' <summary>
        ''' メジャーバージョン
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Major() As String
            Get
                Return myMajor
            End Get
            Set(ByVal Value As String)
                myMajor = Value
            End Set
        End Property

        ''' <summary>
        ''' マイナーバージョン
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Minor() As String
            Get
                Return myMinor
            End Get
            Set(ByVal Value As String)
                myMinor = Value
            End Set
        End Property
#End Region

#Region "メソッド"
        ''' <summary>
        ''' オブジェクト複製メソッド(自クラスを返却)
        ''' </summary>
        ''' <returns>自オブジェクトの複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWsdlVersion
            Dim retObj As New CWsdlVersion
            With retObj
                .Major = Me.Major
                .Minor = Me.Minor
            End With
            Copy = retObj
        End Function

        ''' <summary>
        ''' オブジェクト内容比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象WSDLバージョン情報</param>
        ''' <returns>True===等しい False===等しくない</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWsdlVersion) As Boolean

            With objInfo
                ' Major is checked before Minor: "2"/"0" against "2"/"1" passes the Major test and
                ' returns False on Minor.
                If Me.Major.Equals(.Major) = False Then
                    Return False
                End If
                If Me.Minor.Equals(.Minor) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
#End Region

    End Class
#End Region

End Namespace
