' Holds three eco index figures as strings: the color printing ratio, the duplex printing ratio
' and a page reduction count. Unlike the consumable classes, each starts at "0" rather than empty,
' which matches the note on the properties that an unset value returns 0. Copy and Equals handle
' the three values as text.
Namespace AdminInfo.Counter

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Counter")> Public Class CEcoIndex

#Region "プライベート変数"
    Private myColorPrintPage As String
    Private myDuplexPrint As String
    Private myPageReduce As String
#End Region


#Region "パブリックプロパティ"

    ''' <summary>エコインデックス(カラー印刷比率)<br/>設定なしは０を返す</summary>
    Public Property ColorPrintPage() As String
        Get
            Return myColorPrintPage
        End Get
        Set(ByVal Value As String)
            myColorPrintPage = Value
        End Set
    End Property


    ''' <summary>エコインデックス(両面印刷比率)<br/>設定なしは０を返す</summary>
    Public Property DuplexPrint() As String
        Get
            Return myDuplexPrint
        End Get
        Set(ByVal Value As String)
            myDuplexPrint = Value
        End Set
    End Property


    ''' <summary>エコインデックス(偏執面数カウント)<br/>設定なしは０を返す</summary>
    Public Property PageReduce() As String
        Get
            Return myPageReduce
        End Get
        Set(ByVal Value As String)
            myPageReduce = Value
        End Set
    End Property

#End Region

#Region "コンストラクター(CEcoIndex)"
    ''' <summary>コンストラクター</summary>
    Public Sub New()
        ' A new instance therefore differs in Equals from one whose values were set to empty
        ' strings, because "0" and "" are different text.
        myColorPrintPage = "0"
        myDuplexPrint = "0"
        myPageReduce = "0"
    End Sub
#End Region

#Region "パブリックメソッド"
    'オペレータ'='のオーバーロードができないのでメソッドとして代用
    ''' <summary>エコインデックスのコピーをします</summary>
    ''' <returns>同一のプロパティーを持つCEcoIndexオブジェクト</returns>
    ''' <remarks>メンバー変数がコピーされたCEcoIndexオブジェクトを返します</remarks>
    Public Function Copy() As CEcoIndex
        Dim objCopy As New CEcoIndex()
        With objCopy
            .ColorPrintPage = ColorPrintPage
            .DuplexPrint = DuplexPrint
            .PageReduce = PageReduce
        End With
        Return objCopy
    End Function

    ''' <summary>エコインデックスの比較をします</summary>
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <returns>True:一致 False:不一致</returns>
    ''' <remarks>メンバー変数の比較をします</remarks>
    Public Function Equals(ByVal objInfo As CEcoIndex) As Boolean
        With objInfo
            ' This is a text comparison, so "0" is unequal to "0.0" and to "00". objInfo must not
            ' be Nothing.
            If Not ColorPrintPage.Equals(.ColorPrintPage) Then Return False
            If Not DuplexPrint.Equals(.DuplexPrint) Then Return False
            If Not PageReduce.Equals(.PageReduce) Then Return False
        End With
        Return True
    End Function
#End Region

End Class

End Namespace
