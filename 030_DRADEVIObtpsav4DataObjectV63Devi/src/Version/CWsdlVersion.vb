' Stores a WSDL major and minor version as two strings that start empty. Copy puts both strings
' into a new instance, and Equals compares Major and then Minor as exact text.
Imports System.Xml.Serialization


Namespace Version

    ''' <summary>
    ''' WSDL バージョン情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV63.Device.Version")> _
    Public Class CWsdlVersion

        ''' <summary>
        ''' Majorバージョン
        ''' </summary>
        Private myMajor As String

        ''' <summary>
        ''' Minorバージョン
        ''' </summary>
        Private myMinor As String

        ''' <summary>
        ''' Majorバージョンを取得・設定
        ''' </summary>
        Public Property Major() As String
            Get
                Return myMajor
            End Get
            Set(ByVal Value As String)
                ' Equals calls Major.Equals on this side, so Major must not be set to Nothing.
                myMajor = Value
            End Set
        End Property

        ''' <summary>
        ''' Minorバージョンを取得・設定
        ''' </summary>
        Public Property Minor() As String
            Get
                Return myMinor
            End Get
            Set(ByVal Value As String)
                myMinor = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()
            ' Both start as empty strings, not Nothing, so Equals can call Major.Equals on a new
            ' object and two new objects compare equal.
            myMajor = ""
            myMinor = ""
        End Sub

        ''' <summary>
        ''' コピー＆クリア
        ''' </summary>
        ''' <returns>コピー結果</returns>
        Public Function Copy() As CWsdlVersion
            Dim obj As New CWsdlVersion
            With obj
                .Major = Me.Major
                .Minor = Me.Minor
            End With
            Return obj
        End Function

        ''' <summary>
        ''' 等価比較
        ''' </summary>
        ''' <returns>等価性</returns>
        Public Overloads Function Equals(ByVal objInfo As CWsdlVersion) As Boolean
            With objInfo
                ' Versions are compared as text, so "1" and "01" are unequal; objInfo must not be
                ' Nothing.
                If Not Me.Major.Equals(.Major) Then Return False
                If Not Me.Minor.Equals(.Minor) Then Return False
            End With
            Return True
        End Function

    End Class


End Namespace
