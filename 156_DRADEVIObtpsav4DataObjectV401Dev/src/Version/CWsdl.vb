' Describes WSDL support for XML serialization. CWsdl pairs an Enable flag, kept as a string, with
' a CWsdlVersion that holds major and minor version strings. Both constructors set the strings to
' empty and create the nested version object. Copy builds a new object and copies CWsdl's Version
' through CWsdlVersion.Copy, and Equals compares the members in order and stops at the first
' difference.
Option Strict On

Imports System.Xml.Serialization

#Region "CWsdlクラス"
Namespace Version
    ''' <summary>
    ''' WSDLクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.Version")> _
    Public Class CWsdl
        ''' <summary>
        ''' Enable属性対応情報
        ''' </summary>
        ''' <remarks>
        ''' 0:false
        ''' 1:true
        ''' </remarks>
        Private myEnable As String
        ''' <summary>
        ''' Stored as free text, so nothing here limits it to the values named in the remarks;
        ''' because Equals compares the text exactly, "1" and "true" count as different.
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
        ''' <remarks></remarks>
        Private myVersion As CWsdlVersion
        Public Property Version() As CWsdlVersion
            Get
                Return myVersion
            End Get
            Set(ByVal value As CWsdlVersion)
                myVersion = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starting from empty strings and a new version object lets Equals call through every
            ' member without null checks; a member later set to Nothing makes that call raise
            ' NullReferenceException.
            myEnable = ""
            myVersion = New CWsdlVersion
        End Sub
        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピー結果</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWsdl
            Dim objResult As New CWsdl()

            With objResult
                .Enable = Me.Enable
                ' Strings are immutable, so sharing Enable is harmless, while Version gets its own
                ' CWsdlVersion; later changes to the copy's Major or Minor do not reach Me.
                .Version = Me.Version.Copy()
            End With

            Return objResult
        End Function
        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWsdl) As Boolean

            ' objInfo must not be Nothing, because reading .Enable on it raises
            ' NullReferenceException; String.Equals here is ordinal and case-sensitive.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Equals = False
                    Exit Function

                End If
                ' Checked only after Enable matched.
                If Not Me.Version.Equals(.Version) Then
                    Equals = False
                    Exit Function
                End If
            End With

            Equals = True
        End Function
    End Class
    ''' <summary>
    ''' WSDLバージョン
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.Version")> _
    Public Class CWsdlVersion
        ''' <summary>
        ''' メジャーバージョン
        ''' </summary>
        ''' <remarks></remarks>
        Private myMajor As String
        Public Property Major() As String
            Get
                Return myMajor
            End Get
            Set(ByVal value As String)
                myMajor = value
            End Set
        End Property

        ''' <summary>
        ''' マイナーバージョン
        ''' </summary>
        ''' <remarks></remarks>
        Private myMinor As String
        Public Property Minor() As String
            Get
                Return myMinor
            End Get
            Set(ByVal value As String)
                myMinor = value
            End Set
        End Property
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both start empty, so two new CWsdlVersion objects are equal and Copy and Equals need
            ' no null checks.
            myMajor = ""
            myMinor = ""
        End Sub

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピー結果</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWsdlVersion
            Dim objResult As New CWsdlVersion()

            With objResult
                .Major = Me.Major
                .Minor = Me.Minor
            End With

            Return objResult
        End Function
        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWsdlVersion) As Boolean

            With objInfo
                ' Versions are compared as text, not as numbers, so a Major of "1" and one of "01"
                ' are not equal.
                If Not Me.Major.Equals(.Major) Then
                    Equals = False
                    Exit Function
                End If

                If Not Me.Minor.Equals(.Minor) Then
                    Equals = False
                    Exit Function
                End If
            End With

            Equals = True
        End Function
    End Class
End Namespace
#End Region
