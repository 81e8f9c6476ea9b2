' Holds a date, a time and a time zone as three strings, with a field-by-field copy and
' comparison. The date is exposed as DateInfo over the field myDate. Nothing here parses the
' values as dates or times; they are stored and compared as text.
Namespace AdminSetting.Permanent.Parameter
    Public Class CDateTime

#Region "Field"

        Private myDate As String
        Private myTime As String
        Private myTimeZone As String

#End Region

#Region "Property"

        Public Property DateInfo() As String
            Set(ByVal Value As String)
                myDate = Value
            End Set
            Get
                Return myDate
            End Get
        End Property

        Public Property Time() As String
            Set(ByVal Value As String)
                myTime = Value
            End Set
            Get
                Return myTime
            End Get
        End Property

        Public Property TimeZone() As String
            Set(ByVal Value As String)
                myTimeZone = Value
            End Set
            Get
                Return myTimeZone
            End Get
        End Property

#End Region

#Region "Constructor"
        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()
            ' All three start empty rather than Nothing, so Equals can run on a fresh object.
            myDate = ""
            myTime = ""
            myTimeZone = ""
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' 自身の複製を作成する
        ''' </summary>
        Public Function Copy() As CDateTime
            ' Copy gives a separate object holding the same three strings.
            Dim objNew As New CDateTime

            With objNew
                .DateInfo = Me.DateInfo
                .Time = Me.Time
                .TimeZone = Me.TimeZone
            End With

            Return objNew

        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>一致時 True</returns>
        Public Overloads Function Equals(ByVal objInfo As CDateTime) As Boolean
            With objInfo
                ' Values are compared as text in the order date, time, zone. The same time written
                ' two ways, such as "9:00" and "09:00", counts as different. A null objInfo throws
                ' NullReferenceException.
                If Not Me.DateInfo.Equals(.DateInfo) Then
                    Return False
                End If
                If Not Me.Time.Equals(.Time) Then
                    Return False
                End If
                If Not Me.TimeZone.Equals(.TimeZone) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
