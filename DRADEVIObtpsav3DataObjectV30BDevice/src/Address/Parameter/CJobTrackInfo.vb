' Holds a job-tracking name and password as strings that XmlSerializer writes under the given
' namespace, with helpers to clone, compare and reset them. Both start as empty strings through
' the field initializers, and SetDefault writes the same values back, so the two places must stay
' in step.
Option Strict On
Option Explicit On

Namespace Address.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CJobTrackInfo

        ''' <summary>ジョブトラック名</summary>
        Private myTrackName As String = ""

        ''' <summary>ジョブトラックパスワード</summary>
        Private myTrackPassword As String = ""

        ''' <summary>ジョブトラック名</summary>
        Public Property TrackName() As String
            Get
                Return myTrackName
            End Get
            Set(ByVal value As String)
                myTrackName = value
            End Set
        End Property

        ''' <summary>ジョブトラックパスワード</summary>
        Public Property TrackPassword() As String
            Get
                Return myTrackPassword
            End Get
            Set(ByVal value As String)
                myTrackPassword = value
            End Set
        End Property

        ''' <summary>
        ''' クラスの初期化を行う
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 自クラスの内容をコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CJobTrackInfo
            ' Copies the two text fields directly, so the new instance shares only immutable
            ' strings with this one.
            Dim trackInfo As New CJobTrackInfo
            With trackInfo
                .TrackName = Me.TrackName
                .TrackPassword = Me.TrackPassword
            End With
            Return trackInfo
        End Function


        ''' <summary>
        ''' 自クラスの内容を比較
        ''' </summary>
        ''' <param name="objInfo">[IN]比較対象のオブジェクト</param>
        ''' <returns>比較結果(True:等しい、False:等しくない)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CJobTrackInfo) As Boolean
            With objInfo
                ' The name is checked before the password, both ordinally and case-sensitively. A
                ' Nothing on this side raises NullReferenceException; a Nothing on objInfo's side
                ' gives False.
                If Not Me.TrackName.Equals(.TrackName) Then Return False
                If Not Me.TrackPassword.Equals(.TrackPassword) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト状態へ変更する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets in place, so any holder of this object, such as a CJobInfo, sees the cleared
            ' values.
            myTrackName = ""
            myTrackPassword = ""
        End Sub

    End Class
End Namespace
