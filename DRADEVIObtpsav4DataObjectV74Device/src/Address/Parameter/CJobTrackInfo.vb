' Holds a track name and its password as strings, both empty by default. CJobInfo keeps one in its
' TrackInfo member and calls its Copy, Equals and SetDefault.
Option Strict On

Imports System.Text
Imports System.Xml.Serialization

Namespace Address.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CJobTrackInfo

        Private myTrackName As String
        Private myTrackPassword As String

        ''' <summary>
        ''' [ Optional ] Track名称
        ''' 内部的には System.String
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackName() As String
            Get
                Return Me.myTrackName
            End Get
            Set(ByVal Value As String)
                Me.myTrackName = Value
            End Set
        End Property


        ''' <summary>
        ''' [ Optional ] Track認証パスワード
        ''' 内部的には System.String
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackPassword() As String
            Get
                Return Me.myTrackPassword
            End Get
            Set(ByVal Value As String)
                Me.myTrackPassword = Value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings rather than Nothing keep Equals callable on a new or deserialized
            ' instance, because Equals calls String.Equals on these fields of the current object.
            Me.myTrackName = ""
            Me.myTrackPassword = ""
        End Sub


        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CJobTrackInfo
            Dim objJobTrackInfo As New CJobTrackInfo()

            ' Both values are immutable strings, so setting a property later on either object
            ' leaves the other unchanged.
            With objJobTrackInfo
                .TrackName = Me.TrackName
                .TrackPassword = Me.TrackPassword
            End With

            Return objJobTrackInfo
        End Function


        ''' <summary>
        ''' 同じ内容かチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CJobTrackInfo) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive: a TrackName of "Abc" against "abc"
                ' returns False here, and the password is then not compared. objInfo must not be
                ' Nothing.
                If Not Me.TrackName.Equals(.TrackName) Then Return False
                If Not Me.TrackPassword.Equals(.TrackPassword) Then Return False
            End With
            Return True
        End Function


        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault()
            ' Restores the constructor's values, so a reset instance compares equal to a newly
            ' created one.
            Me.myTrackName = ""
            Me.myTrackPassword = ""
        End Sub
    End Class

End Namespace
