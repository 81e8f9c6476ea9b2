Option Explicit On

Namespace AdminSetting.Permanent.Parameter


    ''' <summary>
    '''     日付、時刻、タイムゾーン情報
    ''' </summary>
    Public Class CDateTime

#Region "プロパティ"

        ''' <summary>
        ''' All three values are kept as plain text. Nothing here checks format or range.
        ''' </summary>
        Private myDate As String = String.Empty
        Private myTime As String = String.Empty
        Private myTimeZone As String = String.Empty

        ''' <summary>
        '''     日付
        ''' </summary>
        Public Property DateInfo() As String
            Get
                Return myDate
            End Get
            Set(ByVal Value As String)
                myDate = Value
            End Set
        End Property

        ''' <summary>
        '''     時刻
        ''' </summary>
        Public Property Time() As String
            Get
                Return myTime
            End Get
            Set(ByVal Value As String)
                myTime = Value
            End Set
        End Property

        ''' <summary>
        '''     タイムゾーン
        ''' </summary>
        Public Property TimeZone() As String
            Get
                Return myTimeZone
            End Get
            Set(ByVal Value As String)
                myTimeZone = Value
            End Set
        End Property

#End Region

#Region " コンストラクタとデストラクタ "
        ''' <summary>
        '''     初期化
        ''' </summary>
        Public Sub New()
        End Sub
#End Region
         
#Region " メソッド "

        ''' <summary>
        '''     このオブジェクトの内容を別のオブジェクトにコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        Public Function Copy() As CDateTime
            Dim objInfo As New CDateTime

            With objInfo
                .DateInfo = Me.DateInfo
                .Time = Me.Time
                .TimeZone = Me.TimeZone
            End With

            Return objInfo
        End Function

        ''' <summary>
        '''     プロパティ比較
        ''' </summary>
        ''' <returns>プロパティが一致するか否か</returns>
        Public Overloads Function Equals(ByVal objInfo As CDateTime) As Boolean

            ' objInfo must not be Nothing. The comparison is ordinal and case-sensitive, so the
            ' same date written in two formats counts as different.
            With objInfo
                If Me.DateInfo.Equals(.DateInfo) = False Then Return False
                If Me.Time.Equals(.Time) = False Then Return False
                If Me.TimeZone.Equals(.TimeZone) = False Then Return False
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
