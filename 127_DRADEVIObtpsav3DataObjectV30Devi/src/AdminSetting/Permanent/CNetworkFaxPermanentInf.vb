' Groups the network fax report settings and the network fax settings of the permanent
' configuration, and the constructor creates both parts. Copy builds a new instance and replaces
' each part with the result of that part's Copy. Equals compares Report first and
' NetworkFaxSetting second, and returns False at the first mismatch.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent")> _
Public Class CNetworkFaxPermanentInf

    Private myReport As CNetworkFaxReport
    Private myNetworkFaxSetting As CNetworkFaxSetting

    Public Property Report() As CNetworkFaxReport
        Get
            Return myReport
        End Get
        Set(ByVal Value As CNetworkFaxReport)
            myReport = Value
        End Set
    End Property
    Public Property NetworkFaxSetting() As CNetworkFaxSetting
        Get
            Return myNetworkFaxSetting
        End Get
        Set(ByVal Value As CNetworkFaxSetting)
            myNetworkFaxSetting = Value
        End Set
    End Property

    ' -------------------------------------------------------------------------
    ' <summary>
    ' インターネットFax関連機能を生成する
    ' </summary>
    ' -------------------------------------------------------------------------
    Public Sub New()
        ' Both parts are created here because Copy and Equals call methods on them without Nothing
        ' checks.
        Me.myReport = New CNetworkFaxReport
        Me.myNetworkFaxSetting = New CNetworkFaxSetting()
    End Sub

    ' -------------------------------------------------------------------------
    ' <summary>
    ' コピーを生成する
    ' </summary>
    ' <returns>コピーデータ</returns>
    ' -------------------------------------------------------------------------
    Public Function Copy() As CNetworkFaxPermanentInf

        ' The constructor's default parts on this new instance are overwritten by the two
        ' assignments below.
        Dim instance As New CNetworkFaxPermanentInf

        With instance
            .Report = Me.Report.Copy
            .NetworkFaxSetting = Me.NetworkFaxSetting.Copy
        End With

        Return instance
    End Function

    ' -------------------------------------------------------------------------
    ' <summary>
    ' 指定されたデータと等しいのかを返す
    ' </summary>
    ' <param name="objInfo">比較対象</param>
    ' <returns>True：等しい、False：異なる</returns>
    ' -------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean

        With objInfo
            ' If the reports differ, the method returns False without evaluating
            ' NetworkFaxSetting, so a Nothing NetworkFaxSetting is never reached. objInfo itself
            ' must not be Nothing.
            If Me.Report.Equals(.Report) = False Then Return False
            If Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then Return False
        End With
        Return True
    End Function
End Class
End Namespace
