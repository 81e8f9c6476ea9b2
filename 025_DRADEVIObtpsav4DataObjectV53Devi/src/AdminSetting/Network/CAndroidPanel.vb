' Holds the display method and connection timeout for the panel network setting. Option Strict and
' Option Explicit are on, so narrowing conversions must be written out and every variable must be
' declared. A new instance starts with the "Speed" display method and a connection timeout of "1".
' Copy carries both strings into a new instance, and Equals compares them.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network
#Region "CAndroidPanel (AndroidPanel)"
    ''' <summary>
    ''' ネットワーク-Advanced-SP設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="AndroidPanel")> _
    Public Class CAndroidPanel

#Region "#Constructor"

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            '初期表示時の画面のデフォルト仕様
            Me.myDisplayMethod = DisplayMethod_Speed
            ' These defaults mean neither field is Nothing on a new instance, so Equals can call
            ' String.Equals on both directly.
            Me.myConnectionTimeout = "1"
        End Sub

#End Region

#Region "#Variable"

        ''' <summary>表示方式</summary>
        Public Const DisplayMethod_Speed As String = "Speed"
        ''' <summary>
        ''' The three display-method constants are the named values for DisplayMethod, but the
        ''' setter does not check against them. Any string is stored as given.
        ''' </summary>
        Public Const DisplayMethod_Standard As String = "Standard"
        Public Const DisplayMethod_Quality As String = "Quality"
        Private myDisplayMethod As String
        ''' <summary>接続時間</summary>
        Private myConnectionTimeout As String

#End Region

#Region "#Property"

        ''' <summary>
        ''' 表示方式
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DisplayMethod() As String
            Get
                Return Me.myDisplayMethod
            End Get
            Set(ByVal value As String)
                Me.myDisplayMethod = value
            End Set
        End Property
        ''' <summary>
        ''' 接続時間
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ConnectionTimeout() As String
            Get
                Return Me.myConnectionTimeout
            End Get
            Set(ByVal value As String)
                Me.myConnectionTimeout = value
            End Set
        End Property

#End Region

#Region "#Method"
        ''' <summary>
        ''' Clone
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAndroidPanel
            Dim cloneInfo As New CAndroidPanel
            With cloneInfo
                .DisplayMethod = Me.DisplayMethod
                .ConnectionTimeout = Me.ConnectionTimeout
            End With
            Return cloneInfo
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAndroidPanel) As Boolean
            With objInfo
                ' Ordinal and case-sensitive, so "speed" does not equal DisplayMethod_Speed.
                ' objInfo must not be Nothing.
                If Not (Me.DisplayMethod.Equals(.DisplayMethod)) Then Return (False)
                If Not (Me.ConnectionTimeout.Equals(.ConnectionTimeout)) Then Return (False)
            End With
            Return True
        End Function
#End Region

    End Class
#End Region
End Namespace
