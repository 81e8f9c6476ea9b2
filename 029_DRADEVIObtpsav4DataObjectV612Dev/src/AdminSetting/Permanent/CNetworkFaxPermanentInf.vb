' Holds a network fax permanent setting as two sub-objects, a report setting and a fax setting.
' Each is created by its default constructor when this object is built. Copy and Equals hand off
' to the matching methods of those two sub-objects, so both must be non-Nothing before either
' method runs.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
''' <summary>
''' ネットワークFAX設定情報データオブジェクト
''' </summary>
''' <remarks></remarks>
Public Class CNetworkFaxPermanentInf
    '$01 履歴設定を削除
    Private myReport As New CNetworkFaxReport
    Private myNetworkFaxSetting As New CNetworkFaxSetting

    ''' <summary>　レポート設定取得/設定　</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Report() As CNetworkFaxReport
        Get
            Return myReport
        End Get
        Set(ByVal Value As CNetworkFaxReport)
            myReport = Value
        End Set
    End Property
    ''' <summary>　FAX設定取得/設定　</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property NetworkFaxSetting() As CNetworkFaxSetting
        Get
            Return myNetworkFaxSetting
        End Get
        Set(ByVal Value As CNetworkFaxSetting)
            myNetworkFaxSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' オブジェクトのコピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CNetworkFaxPermanentInf
        ' The new instance already holds fresh default sub-objects. The With block below replaces
        ' both with the results of the sub-objects' own Copy methods.
        Dim objImage As CNetworkFaxPermanentInf = New CNetworkFaxPermanentInf

        '$01 履歴設定を削除
        With objImage
            .Report = Report.Copy
            .NetworkFaxSetting = NetworkFaxSetting.Copy
        End With

        Return objImage
    End Function

    ''' <summary>
    ''' オブジェクト内のデータをクラス内データと比較する
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean
        ' Compares the report first and stops at the first mismatch. objInfo must not be Nothing,
        ' because its properties are read here.
        With objInfo
            If Report.Equals(.Report) = False Then Return False
            If NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then Return False
        End With

        Return True
    End Function
End Class
End Namespace
