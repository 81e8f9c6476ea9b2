' Describes one consumable of a device: its name, current remaining level, start date, forecast
' end date and, for staples, type and color. The constructor creates the level and the two dates
' as separate objects, and Copy and Equals delegate to each of them, so a copy shares none of them
' with its source. The strings are copied as references and compared with ordinal String.Equals.
Namespace AdminInfo.Comsumable

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Comsumable")> Public Class CConsumable

#Region "プライベート変数"
    Private myName As String
    ''' <summary>
    ''' Created in the constructor along with the two date objects. Copy and Equals call into all
    ''' three, so none of them may be set to Nothing.
    ''' </summary>
    Private myCurrentLevel As CConsumableCurrentLevel
    Private myStartDate As CStartDate
    Private myEndForecast As CEndForecast
    'Staple専用項目 2009/09/14
    Private myType As String
    Private myColor As String
    'Staple専用項目(ここまで) 2009/09/14
#End Region


#Region "パブリックプロパティ"

    ''' <summary>消耗品名</summary>
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal Value As String)
            myName = Value
        End Set
    End Property


    ''' <summary>消耗品の残り容量の現状値</summary>
    Public Property CurrentLevel() As CConsumableCurrentLevel
        Get
            Return myCurrentLevel
        End Get
        Set(ByVal Value As CConsumableCurrentLevel)
            myCurrentLevel = Value
        End Set
    End Property


    ''' <summary>消耗品の使用を開始した日付</summary>
    Public Property StartDate() As CStartDate
        Get
            Return myStartDate
        End Get
        Set(ByVal Value As CStartDate)
            myStartDate = Value
        End Set
    End Property


    ''' <summary>消耗品の寿命と予想される日付</summary>
    Public Property EndForecast() As CEndForecast
        Get
            Return myEndForecast
        End Get
        Set(ByVal Value As CEndForecast)
            myEndForecast = Value
        End Set
    End Property

    ''' <summary>200709編集 Staple タイプ</summary>
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

    ''' <summary>200709編集 Staple 色</summary>
    Public Property Color() As String
        Get
            Return myColor
        End Get
        Set(ByVal Value As String)
            myColor = Value
        End Set
    End Property

#End Region

#Region "コンストラクター(CConsumable)"
    ''' <summary>コンストラクター</summary>
    Public Sub New()
        myName = ""
        myCurrentLevel = New CConsumableCurrentLevel
        myStartDate = New CStartDate
        myEndForecast = New CEndForecast
        myType = ""
        myColor = ""
    End Sub
#End Region

#Region "パブリックメソッド"
    'オペレータ'＝'のオーバーロードができないのでメソッドとして代用
    ''' <summary>機器付属消耗品の情報のコピーをします</summary>
    ''' <returns>同一のプロパティーを持つCConsumableオブジェクト</returns>
    ''' <remarks>メンバー変数がコピーされたCConsumableオブジェクトを返します</remarks>
    Public Function Copy() As CConsumable
        Dim objCopy As New CConsumable()
        With objCopy
            .Name = Name
            ' Each nested object is deep-copied through its own Copy. Assigning it directly would
            ' let the copy and the source share and change the same level or date.
            .CurrentLevel = CurrentLevel.Copy
            .StartDate = StartDate.Copy
            .EndForecast = EndForecast.Copy
            .Type = Type
            .Color = Color
        End With
        Return objCopy
    End Function

    ''' <summary>機器付属消耗品の情報の比較をします</summary>
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <returns>True:一致 False:不一致</returns>
    ''' <remarks>メンバー変数の比較をします</remarks>
    Public Function Equals(ByVal objInfo As CConsumable) As Boolean
        With objInfo
            ' Checks stop at the first difference, and objInfo must not be Nothing. Two items that
            ' differ only in Color still compare unequal.
            If Not Name.Equals(.Name) Then Return False
            If Not CurrentLevel.Equals(.CurrentLevel) Then Return False
            If Not StartDate.Equals(.StartDate) Then Return False
            If Not EndForecast.Equals(.EndForecast) Then Return False
            If Not Type.Equals(.Type) Then Return False
            If Not Color.Equals(.Color) Then Return False
        End With
        Return True
    End Function
#End Region

End Class


End Namespace
