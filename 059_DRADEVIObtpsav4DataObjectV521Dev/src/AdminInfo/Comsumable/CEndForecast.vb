' Holds the forecast end date of a consumable as separate year, month and day strings, each empty
' when unset. The parts are never combined or validated here, so a partial date such as a year
' alone can be stored. Copy moves the three strings to a new instance, and Equals compares them as
' text.
Namespace AdminInfo.Comsumable

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Comsumable")> Public Class CEndForecast

#Region "プライベート変数"
    Private myYear As String
    Private myMonth As String
    Private myDay As String
#End Region


#Region "パブリックプロパティ"

    ''' <summary>消耗品の寿命と予想される日付の年<br/>設定なしはブランク＝String.Emptyとする</summary>
    Public Property Year() As String
        Get
            Return myYear
        End Get
        Set(ByVal Value As String)
            myYear = Value
        End Set
    End Property


    ''' <summary>消耗品の寿命と予想される日付の月<br/>設定なしはブランク＝String.Emptyとする</summary>
    Public Property Month() As String
        Get
            Return myMonth
        End Get
        Set(ByVal Value As String)
            myMonth = Value
        End Set
    End Property


    ''' <summary>消耗品の寿命と予想される日付の日<br/>設定なしはブランク＝String.Emptyとする</summary>
    Public Property Day() As String
        Get
            Return myDay
        End Get
        Set(ByVal Value As String)
            myDay = Value
        End Set
    End Property


#End Region

#Region "コンストラクター(CEndForecast)"
    ''' <summary>コンストラクター</summary>
    Public Sub New()
        ' All three parts start empty so Equals can call String.Equals on each without a null
        ' check.
        myYear = ""
        myMonth = ""
        myDay = ""
    End Sub
#End Region

#Region "パブリックメソッド"
    ' オペレータ = のオーバーロードができないのでメソッドとして代用 
    ''' <summary>消耗品の寿命と予想される日付のコピーをします</summary>
    ''' <returns>同一のプロパティーを持つCEndForecastオブジェクト</returns>
    ''' <remarks>メンバー変数がコピーされたCEndForecastオブジェクトを返します</remarks>
    Public Function Copy() As CEndForecast
        Dim objCopy As New CEndForecast()
        With objCopy
            .Year = Year
            .Month = Month
            .Day = Day
        End With
        Return objCopy
    End Function

    ''' <summary>消耗品の寿命と予想される日付の比較をします</summary>
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <returns>True:一致 False:不一致</returns>
    ''' <remarks>メンバー変数の比較をします</remarks>
    Public Function Equals(ByVal objInfo As CEndForecast) As Boolean
        With objInfo
            ' Each part must match as text, so Month "3" and Month "03" differ. The year is
            ' checked first, and a mismatch there returns at once.
            If Not Year.Equals(.Year) Then Return False
            If Not Month.Equals(.Month) Then Return False
            If Not Day.Equals(.Day) Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
