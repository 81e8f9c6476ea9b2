' Holds an on/off switch and a custom pattern name for a user-information feature, with Copy and
' Equals over both strings. No XmlType attribute is applied, so XmlSerializer names the type after
' the class. IsEnable is an XML-ignored Boolean view of the Enable field, and its getter can
' rewrite that field.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    Public Class CAuthCustomPattern

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' These are the pattern names; Basic is the default, and the setter does not reject other
        ''' text.
        ''' </summary>
        Public Const CustomPattern_Full As String = "Full"
        Public Const CustomPattern_Standard As String = "Standard"
        Public Const CustomPattern_Basic As String = "Basic"
        Public Const CustomPattern_Custom1 As String = "Custom1"
        Public Const CustomPattern_Custom2 As String = "Custom2"
        Public Const CustomPattern_Custom3 As String = "Custom3"

        ''' <summary>ユーザー懇話情報機能</summary>
        Private myEnable As String = COMMON_OFF
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>ユーザー懇話情報機能 - カスタムパターン設定</summary>
        Private myCustomPattern As String = CustomPattern_Basic
        Public Property CustomPattern() As String
            Get
                Return myCustomPattern
            End Get
            Set(ByVal value As String)
                myCustomPattern = value
            End Set
        End Property

#Region "Constructor & Methods"

        ''' <summary>
        ''' デフォルトパラメータ
        ''' </summary>
        ''' <remarks>デフォルトパラメータ</remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' パラメータコピー処理
        ''' </summary>
        ''' <returns>コピーをしたオブジェクト</returns>
        ''' <remarks>データコピー用</remarks>
        Public Function Copy() As CAuthCustomPattern
            Dim info As New CAuthCustomPattern
            With info
                .Enable = Me.Enable
                .CustomPattern = Me.CustomPattern
            End With
            Return info
        End Function

        ''' <summary>
        ''' パラメータ比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthCustomPattern) As Boolean
            ' The comparison is plain and case-sensitive, so an empty Enable and "Off" differ here
            ' although IsEnable reads both as off.
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not CustomPattern.Equals(.CustomPattern) Then Return False
            End With
            Return True
        End Function

#End Region

        ''' <summary>ユーザー情報 機能ON時True</summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' A read has a side effect: an empty or Nothing Enable is overwritten with "Off".
                ' After reading IsEnable, an instance that held "" no longer equals an untouched
                ' copy of itself.
                If String.IsNullOrEmpty(myEnable) Then myEnable = COMMON_OFF
                ' The check is case-sensitive, unlike the authentication-printing switch: only
                ' "On" gives True, and "ON" gives False.
                If myEnable.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
