' Represents the WSDL part of the version information: a support flag kept as text, and a
' major/minor version pair in CWsdlVersion. CWsdl owns one CWsdlVersion. Its Copy and Equals
' handle the flag themselves and pass the version on to CWsdlVersion's own Copy and Equals.
Option Strict On
Option Explicit On

Imports System

Namespace Version

    ''' <summary>
    ''' Wsdl
    ''' </summary>
    ''' <remarks>
    ''' VersionInf/Wsdl
    ''' </remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.Version")> _
    Public Class CWsdl

        ''' <summary>
        ''' WSDLがサポートされているか
        ''' </summary>
        Private myEnable As String = ""

        ''' <summary>
        ''' WSDLがサポートされているか
        ''' </summary>
        ''' <remarks>
        ''' VersionInf/Wsdl/Enable
        ''' </remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                ' Enable has no Boolean wrapper and no check on the value, so whatever text is set
                ' is kept, copied and compared unchanged.
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' WSDLバージョン
        ''' </summary>
        Private myVersion As New CWsdlVersion()

        ''' <summary>
        ''' WSDLバージョン
        ''' </summary>
        ''' <remarks>
        ''' VersionInf/Wsdl/Version
        ''' </remarks>
        Public Property Version() As CWsdlVersion
            Get
                ' Returns the held object itself, so changes made through it alter this instance.
                Return Me.myVersion
            End Get
            Set(ByVal Value As CWsdlVersion)
                ' Nothing is accepted here, but Copy and Equals call into the version object and
                ' would then throw NullReferenceException.
                Me.myVersion = Value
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
        Public Function Copy() As CWsdl
            Dim retObj As CWsdl

            retObj = New CWsdl()
            With retObj
                ' The flag string is shared with the copy, which keeps them independent because
                ' strings cannot be changed in place; the version object is duplicated through its
                ' own Copy.
                .Enable = Me.Enable
                .Version = Me.Version.Copy()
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
        Public Function Equals(ByVal objInfo As CWsdl) As Boolean

            With objInfo
                ' Unqualified Enable means Me.Enable inside this With block; String.Equals is
                ' ordinal and case-sensitive, and a Nothing value on this side would throw.
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If

                ' Reached only when the flags match, so the version comparison decides the rest.
                If Not Me.Version.Equals(.Version) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' WsdlVersion
    ''' </summary>
    ''' <remarks>
    ''' VersionInf/Wsdl/Version
    ''' </remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.Version")> _
    Public Class CWsdlVersion

        ''' <summary>
        ''' メジャーバージョン
        ''' </summary>
        Private myMajor As String = ""

        ''' <summary>
        ''' メジャーバージョン
        ''' </summary>
        ''' <remarks>
        ''' VersionInf/Wsdl/Version/Major
        ''' </remarks>
        Public Property Major() As String
            Get
                ' Major and Minor are text, so no numeric range is enforced and comparisons go by
                ' characters, not by numeric value.
                Return Me.myMajor
            End Get
            Set(ByVal Value As String)
                Me.myMajor = Value
            End Set
        End Property

        ''' <summary>
        ''' マイナーバージョン
        ''' </summary>
        Private myMinor As String = ""

        ''' <summary>
        ''' マイナーバージョン
        ''' </summary>
        ''' <remarks>
        ''' VersionInf/Wsdl/Version/Minor
        ''' </remarks>
        Public Property Minor() As String
            Get
                Return Me.myMinor
            End Get
            Set(ByVal Value As String)
                Me.myMinor = Value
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
        Public Function Copy() As CWsdlVersion
            Dim retObj As CWsdlVersion

            retObj = New CWsdlVersion()

            With retObj
                ' Both strings are assigned to the new object, and since strings cannot be changed
                ' in place, neither object can alter the other's values.
                .Major = Me.Major
                .Minor = Me.Minor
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
        Public Function Equals(ByVal objInfo As CWsdlVersion) As Boolean

            With objInfo
                ' Major and Minor compare as ordinal strings, so "1" and "01" differ even though
                ' they are numerically equal; objInfo must not be Nothing.
                If Not Major.Equals(.Major) Then
                    Return False
                End If

                ' Reached only when the majors match; two fresh instances compare equal because
                ' both start with the same defaults.
                If Not Minor.Equals(.Minor) Then
                    Return False
                End If
            End With

            Return True

        End Function

    End Class

End Namespace
