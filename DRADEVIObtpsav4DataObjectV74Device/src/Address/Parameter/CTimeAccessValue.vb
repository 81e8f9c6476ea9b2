Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' 時刻指定時クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="TimeAccessValue")> _
    Public Class CTimeAccessValue

        '<!-- メンバ変数 -->
        Private myHour As String                               ' Hourタグの内容
        Private myMinute As String                             ' Minuteタグの内容

        ''' <summary>
        ''' Hourタグの内容
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Hour() As String
            Get
                Return myHour
            End Get
            Set(ByVal Value As String)
                myHour = Value
            End Set
        End Property

        ''' <summary>
        ''' Minuteタグの内容
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Minute() As String
            Get
                Return myMinute
            End Get
            Set(ByVal Value As String)
                myMinute = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Hour and minute are stored as text, starting at "0". Nothing here checks their range
            ' or that they are digits.
            myHour = "0"
            myMinute = "0"
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTimeAccessValue

            Dim objInfo As New CTimeAccessValue

            With objInfo
                .Hour = Me.Hour
                .Minute = Me.Minute
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTimeAccessValue) As Boolean

            With objInfo

                ' Exact text compare, so "00" and "0", or "5" and "05", are unequal although they
                ' name the same time. objInfo and both fields must not be Nothing.
                If Not Me.Hour.Equals(.Hour) Then
                    Return False
                End If

                If Not Me.Minute.Equals(.Minute) Then
                    Return False
                End If
            End With

            ' === 戻り値の設定 ===
            Return True

        End Function

        ''' <summary>
        ''' 各要素が読込まれなかった時の既定値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()

            myHour = "0"
            myMinute = "0"
        End Sub

    End Class
End Namespace
