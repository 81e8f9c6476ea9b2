' Holds a WSDL enable flag as text and its version as a CWsdlVersion, both set in the constructor
' so Copy and Equals can dereference them. Copy copies the flag and takes the version through
' CWsdlVersion.Copy; Equals compares the flag and then the version.
Imports System.Xml.Serialization


Namespace Version

    ''' <summary>
    ''' WSDL 情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV63.Device.Version")> _
    Public Class CWsdl

        ''' <summary>
        ''' 有効かどうか
        ''' </summary>
        Private myEnable As String

        ''' <summary>
        ''' バージョン
        ''' </summary>
        Private myVersion As CWsdlVersion

        ''' <summary>
        ''' 有効かどうかを取得・設定
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' バージョンを取得・設定
        ''' </summary>
        Public Property Version() As CWsdlVersion
            Get
                Return myVersion
            End Get
            Set(ByVal Value As CWsdlVersion)
                ' Copy and Equals dereference Version, so it must not be set to Nothing.
                myVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()
            ' An empty flag, not Nothing, lets Equals call Enable.Equals on a new object.
            myEnable = ""
            myVersion = New CWsdlVersion
        End Sub

        ''' <summary>
        ''' コピー＆クリア
        ''' </summary>
        ''' <returns>コピー結果</returns>
        Public Function Copy() As CWsdl
            Dim obj As New CWsdl
            With obj
                .Enable = Me.Enable
                .Version = Me.Version.Copy
            End With
            Return obj
        End Function

        ''' <summary>
        ''' 等価比較
        ''' </summary>
        ''' <returns>等価性</returns>
        Public Overloads Function Equals(ByVal objInfo As CWsdl) As Boolean
            With objInfo
                ' objInfo must not be Nothing; the flag must match exactly, so "true" and "True"
                ' differ.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Version.Equals(.Version) Then Return False
            End With
            Return True
        End Function


    End Class


End Namespace
