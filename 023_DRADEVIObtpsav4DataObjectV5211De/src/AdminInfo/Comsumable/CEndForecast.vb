' Holds a forecast end date for a consumable as three separate strings for year, month and day,
' with no parsing or range checks, so any text may be stored. Copy builds a new instance with the
' same three strings, and Equals compares them one by one with ordinal string equality.
' CConsumable calls both methods when it copies or compares a whole consumable.
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
    ''' <summary>消耗品寿命の予測日</summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device.AdminInfo.Comsumable")>
    Public Class CEndForecast

        ' 消耗品寿命の予測日（年）
        Private myYear As String = ""
        ' 消耗品寿命の予測日（月）
        Private myMonth As String = ""
        ' 消耗品寿命の予測日（日）
        Private myDay As String = ""

        ''' <summary>消耗品寿命の予測日（年）</summary>
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal _Value As String)
                myYear = _Value
            End Set
        End Property

        ''' <summary>消耗品寿命の予測日（月）</summary>
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal _Value As String)
                myMonth = _Value
            End Set
        End Property

        ''' <summary>消耗品寿命の予測日（日）</summary>
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal _Value As String)
                myDay = _Value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------
        '機能：自身のコピーを作成する
        '引数：なし
        '戻値：コピーオブジェクト
        '備考：なし
        '--------------------------------------------------------------------------------------------------
        Public Function Copy() As CEndForecast
            ' Copying the three strings is enough for an independent object, because strings are
            ' immutable.
            Dim objNewInfo As New CEndForecast

            With objNewInfo
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With
            Copy = objNewInfo
            ' The return variable already holds the new object, so clearing the local has no
            ' effect on what the caller gets.
            objNewInfo = Nothing
        End Function

        '--------------------------------------------------------------------------------------------------
        '機能：情報を比較するメソッド
        '　　　指定されたオブジェクトと内容が一致するか比較します。
        '引数：objInfo = 比較したいオブジェクト
        '戻値：True = 内容が同じ、False = 内容が異なる
        '備考：なし
        '--------------------------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CEndForecast) As Boolean

            ' Equality is textual: a Month of "3" and one of "03" differ even though they name the
            ' same month. objInfo must not be Nothing, and the check stops at the first part that
            ' differs.
            With objInfo

                ' Year
                If Not Me.Year.Equals(.Year) Then
                    Return False
                End If
                ' Month
                If Not Me.Month.Equals(.Month) Then
                    Return False
                End If
                ' Day
                If Not Me.Day.Equals(.Day) Then
                    Return False
                End If

            End With
            ' Reached only when year, month and day all matched.
            Return True
        End Function
    End Class
End Namespace
