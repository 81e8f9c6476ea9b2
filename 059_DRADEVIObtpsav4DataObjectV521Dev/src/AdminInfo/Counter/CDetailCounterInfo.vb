' Bundles two counter lists, one grouped by paper size and one by operating mode, into one detail
' counter record. The constructor creates both lists empty. Copy builds a new record holding each
' list's own Copy, and Equals checks the size list first and then the mode list. Both lists must
' stay non-Nothing for Copy and Equals to work.
Namespace AdminInfo.Counter

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Counter")> Public Class CDetailCounterInfo

#Region "プライベート変数"
    Private myBySizeCounterInfoList As Parameter.CBySizeCounterInfoList
    Private myModeCounterInfoList As Parameter.CModeCounterInfoList
#End Region


#Region "パブリックプロパティ"

    ''' <summary>用紙サイズグループ毎カウンター情報リスト</summary>
    Public Property BySizeCounterInfoList() As Parameter.CBySizeCounterInfoList
        Get
            Return myBySizeCounterInfoList
        End Get
        Set(ByVal Value As Parameter.CBySizeCounterInfoList)
            myBySizeCounterInfoList = Value
        End Set
    End Property


    ''' <summary>動作状態カウンター情報リスト</summary>
    Public Property ModeCounterInfoList() As Parameter.CModeCounterInfoList
        Get
            Return myModeCounterInfoList
        End Get
        Set(ByVal Value As Parameter.CModeCounterInfoList)
            myModeCounterInfoList = Value
        End Set
    End Property

#End Region

#Region "コンストラクター(CDetailCounterInfo)"
    ''' <summary>コンストラクター</summary>
    Public Sub New()
        ' The lists start empty rather than Nothing, so a new record can be copied and compared
        ' right away.
        myBySizeCounterInfoList = New Parameter.CBySizeCounterInfoList
        myModeCounterInfoList = New Parameter.CModeCounterInfoList
    End Sub
#End Region

#Region "パブリックメソッド"
    'オペレータ'='のオーバーロードができないのでメソッドとして代用
    ''' <summary>詳細カウンター情報のコピーをします</summary>
    ''' <returns>同一のプロパティーを持つCDetailCounterInfoオブジェクト</returns>
    ''' <remarks>メンバー変数がコピーされたCDetailCounterInfoオブジェクトを返します</remarks>
    Public Function Copy() As CDetailCounterInfo
        Dim objCopy As New CDetailCounterInfo()
        With objCopy
            ' Each list's own Copy is used, so editing the copy's lists leaves the source's lists
            ' unchanged.
            .BySizeCounterInfoList = BySizeCounterInfoList.Copy
            .ModeCounterInfoList = ModeCounterInfoList.Copy
        End With
        Return objCopy
    End Function

    ''' <summary>詳細カウンター情報の比較をします</summary>
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <returns>True:一致 False:不一致</returns>
    ''' <remarks>メンバー変数の比較をします</remarks>
    Public Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
        With objInfo
            ' Each list's own Equals does the comparison, and objInfo itself must not be Nothing.
            If Not BySizeCounterInfoList.Equals(.BySizeCounterInfoList) Then Return False
            If Not ModeCounterInfoList.Equals(.ModeCounterInfoList) Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
