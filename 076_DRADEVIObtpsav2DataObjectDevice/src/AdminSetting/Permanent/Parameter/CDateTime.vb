' Carries a date, a time and a time zone as strings for XML serialization; the values are never
' parsed here. Copy and Equals let callers keep a snapshot and detect a change in any of the three
' values.
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 日時設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CDateTime
        ''' <summary>
        ''' 日付
        ''' </summary>
        ''' <remarks></remarks>
        Dim myDate As String
        ''' <summary>
        ''' Kept as text with no format check, so whatever the caller or the XML supplies is stored
        ''' unchanged.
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
        ''' 時刻
        ''' </summary>
        ''' <remarks></remarks>
        Dim myTime As String
        Public Property Time() As String
            Get
                Return myTime
            End Get
            Set(ByVal Value As String)
                myTime = Value
            End Set
        End Property

        ''' <summary>
        ''' タイムゾーン
        ''' </summary>
        ''' <remarks></remarks>
        Dim myTimeZone As String
        Public Property TimeZone() As String
            Get
                Return myTimeZone
            End Get
            Set(ByVal Value As String)
                myTimeZone = Value
            End Set
        End Property

        ''' <summary>
        ''' 初期値
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings rather than Nothing keep Equals from failing on an unset field of this
            ' instance.
            myDate = ""
            myTime = ""
            myTimeZone = ""
        End Sub

        ''' <summary>
        ''' コピー生成<br/>
        ''' 内容を複製したインスタンスを生成する
        ''' </summary>
        ''' <returns>生成されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDateTime
            ' The new instance receives each value through its property. Strings cannot be changed
            ' in place, so sharing them does not link the two objects.
            Dim objInfo As New CDateTime()
            With objInfo
                .DateInfo = DateInfo
                .Time = Time
                .TimeZone = TimeZone
            End With

            Return (objInfo)
        End Function

        ''' <summary>
        ''' 同一性評価<br/>
        ''' 引数のインスタンスと内容について同一かを評価する
        ''' </summary>
        ''' <param name="objInfo">評価対象のインスタンス</param>
        ''' <returns>評価結果</returns>
        ''' <remarks></remarks>
        Public Function [Equals](ByVal objInfo As CDateTime) As Boolean
            ' String.Equals is ordinal, so "9:05" and "09:05" differ even if they mean the same
            ' time. The argument must not be Nothing.
            With objInfo
                If Me.DateInfo.Equals(.DateInfo) = False Then
                    Return (False)
                End If
                If Me.Time.Equals(.Time) = False Then
                    Return (False)
                End If
                If Me.TimeZone.Equals(.TimeZone) = False Then
                    Return (False)
                End If

            End With

            Return (True)
        End Function

    End Class
End Namespace
