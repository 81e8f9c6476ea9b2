#Region "NameSpace"
Namespace AdminSetting.ExternalCertificateInfo
#End Region

''' <summary>
''' ValidStart及びValidEndエレメントを表すクラス
''' </summary>
''' <remarks></remarks>
Public Class CValidDate

#Region " Field Declarations "

    ''' <summary>年値の変数定義</summary>
    Private myYear As [String]

#End Region

#Region " Property "

    ''' <summary>
    '''   Gets or sets the value of Year attribute.
    ''' </summary>
    ''' <value>The XML property is an xs:string type.</value>
    Public Property Year() As [String]

        Get
            Return Me.myYear
        End Get
        Set(ByVal Value As [String])
            ' Year is stored as given. No digit count or range is enforced.
            Me.myYear = Value
        End Set

    End Property

    ''' <summary>月値の変数定義</summary>
    Private myMonth As [String]

    ''' <summary>
    '''   Gets or sets the value of Month attribute.
    ''' </summary>
    ''' <value>The XML property is an xs:string type.</value>
    Public Property Month() As [String]
        Get
            Return Me.myMonth
        End Get
        Set(ByVal Value As [String])
            Me.myMonth = Value
        End Set
    End Property

    ''' <summary>日値の変数定義</summary>
    Private myDay As [String]

    ''' <summary>
    '''   Gets or sets the value of Day attribute.
    ''' </summary>
    ''' <value>The XML property is an xs:string type.</value>
    Public Property Day() As [String]
        Get
            Return Me.myDay
        End Get
        Set(ByVal Value As [String])
            Me.myDay = Value
        End Set
    End Property

    ''' <summary>時値の変数定義</summary>
    Private myHour As [String]

    ''' <summary>
    '''   Gets or sets the value of Hour attribute.
    ''' </summary>
    ''' <value>The XML property is an xs:string type.</value>
    Public Property Hour() As [String]
        Get
            Return Me.myHour
        End Get
        Set(ByVal Value As [String])
            Me.myHour = Value
        End Set
    End Property

    ''' <summary>分値の変数定義</summary>
    Private myMinute As [String]

    ''' <summary>
    '''   Gets or sets the value of Minute attribute.
    ''' </summary>
    ''' <value>The XML property is an xs:string type.</value>
    Public Property Minute() As [String]
        Get
            Return Me.myMinute
        End Get
        Set(ByVal Value As [String])
            Me.myMinute = Value
        End Set
    End Property

    ''' <summary>秒値の変数定義</summary>
    Private mySecond As [String]

    ''' <summary>
    '''   Gets or sets the value of Second attribute.
    ''' </summary>
    ''' <value>The XML property is an xs:string type.</value>
    Public Property Second() As [String]
        Get
            Return Me.mySecond
        End Get
        Set(ByVal Value As [String])
            Me.mySecond = Value
        End Set
    End Property

#End Region

#Region "Method"

    ''' <summary>
    ''' 初期コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Date and time parts are kept as separate strings with no parsing or range check, so "13"
        ' is accepted as a month. Each part starts empty so Copy and Equals always see non-null
        ' values.
        Me.Year = ""
        Me.Month = ""
        Me.Day = ""
        Me.Hour = ""
        Me.Minute = ""
        Me.Second = ""
    End Sub

    ''' <summary>
    ''' オブジェクト複製メソッド
    ''' </summary>
    ''' <returns>オブジェクト</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CValidDate

        ' The copy is a new object holding the same strings. Because strings are immutable, the
        ' two objects stay independent.
        Dim objInfo As New CValidDate

        With objInfo
            .Year = Me.Year
            .Month = Me.Month
            .Day = Me.Day
            .Hour = Me.Hour
            .Minute = Me.Minute
            .Second = Me.Second
        End With

        Return objInfo

    End Function

    ''' <summary>
    ''' オブジェクト比較メソッド
    ''' </summary>
    ''' <param name="objInfo">比較先オブジェクト</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CValidDate) As Boolean
        ' Compares text, not dates: Month "5" and "05" are unequal even though they name the same
        ' month. objInfo must not be Nothing, and a part set to Nothing throws here.
        With objInfo
            If Not Me.Year.Equals(.Year) Then
                Return False
            ElseIf Not Me.Month.Equals(.Month) Then
                Return False
            ElseIf Not Me.Day.Equals(.Day) Then
                Return False
            ElseIf Not Me.Hour.Equals(.Hour) Then
                Return False
            ElseIf Not Me.Minute.Equals(.Minute) Then
                Return False
            ElseIf Not Me.Second.Equals(.Second) Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' 一覧表示用の日付文字列（Year/Month/Day）
    ''' </summary>
    Public Function GetDateStrings() As String
        Return Me.Year & "/" & Me.Month & "/" & Me.Day
    End Function

#End Region

End Class

End Namespace
