' Holds the date a consumable came into use as separate year, month and day strings, left empty
' when unset. No check ties the parts together or to a calendar, so a value such as month "13" is
' kept as given. Copy and Equals treat the three parts as plain text, in the same way as the
' forecast end date class.
Namespace AdminInfo.Comsumable

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Comsumable")> Public Class CStartDate

#Region "プライベート変数"
    Private myYear As String
    Private myMonth As String
    Private myDay As String
#End Region


#Region "パブリックプロパティ"

    ''' <summary>消耗品の使用を開始した日付の年<br/>設定なしはブランク＝String.Emptyとする</summary>
    Public Property Year() As String
        Get
            Return myYear
        End Get
        Set(ByVal Value As String)
            myYear = Value
        End Set
    End Property


    ''' <summary>消耗品の使用を開始した日付の月<br/>設定なしはブランク＝String.Emptyとする</summary>
    Public Property Month() As String
        Get
            Return myMonth
        End Get
        Set(ByVal Value As String)
            myMonth = Value
        End Set
    End Property


    ''' <summary>消耗品の使用を開始した日付の日<br/>設定なしはブランク＝String.Emptyとする</summary>
    Public Property Day() As String
        Get
            Return myDay
        End Get
        Set(ByVal Value As String)
            myDay = Value
        End Set
    End Property


#End Region

#Region "コンストラクター(CStartDate)"
    ''' <summary>コンストラクター</summary>
    Public Sub New()
        ' The parts start empty rather than Nothing, which Copy and Equals rely on.
        myYear = ""
        myMonth = ""
        myDay = ""
    End Sub
#End Region
#Region "パブリックメソッド"
    ' オペレータ = のオーバーロードができないのでメソッドとして代用 
    ''' <summary>消耗品の使用を開始した日付の情報のコピーをします</summary>
    ''' <returns>同一のプロパティーを持つCStartDateオブジェクト</returns>
    ''' <remarks>メンバー変数がコピーされたCStartDateオブジェクトを返します</remarks>
    Public Function Copy() As CStartDate
        Dim objCopy As New CStartDate()
        With objCopy
            .Year = Year
            .Month = Month
            .Day = Day
        End With
        Return objCopy
    End Function

    ''' <summary>消耗品の使用を開始した日付の比較をします</summary>
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <returns>True:一致 False:不一致</returns>
    ''' <remarks>メンバー変数の比較をします</remarks>
    Public Function Equals(ByVal objInfo As CStartDate) As Boolean
        With objInfo
            ' This is an exact text comparison in year, month, day order; for example, Day "7"
            ' against "07" returns False at the third check.
            If Not Year.Equals(.Year) Then Return False
            If Not Month.Equals(.Month) Then Return False
            If Not Day.Equals(.Day) Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
