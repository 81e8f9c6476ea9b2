' Holds the persistent network-fax parameters as two parameter objects: a report/list object and a
' fax-setting object. Each is exposed through a read/write property and is created empty along
' with the instance, so neither starts as Nothing. Copy and Equals both walk these two members and
' hand off to each member's own Copy and Equals, so a new member must be added to both methods.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
''' <summary>
'''  ネットワークファックス 永続パラメータ情報クラス
''' </summary>
Public Class CNetworkFaxPermanentInf
#Region "Field"
    ''' <summary>ネットワークファックスレポート/リスト情報クラスデータ</summary>
    Private myReport As New Parameter.CNetworkFaxReport
#End Region
#Region "Property"
    ''' <summary>ネットワークファックスレポート/リスト情報クラスデータを取得・設定</summary>
    ''' <value>ネットワークファックスレポート/リスト情報クラスデータ</value>
    Public Property Report() As Parameter.CNetworkFaxReport
        Set(ByVal value As Parameter.CNetworkFaxReport)
            myReport = value
        End Set
        Get
            Return myReport
        End Get
    End Property
#End Region

#Region "Method"
    ''' <summary>
    ''' 同じパラメータを持つインスタンスを複製する
    ''' </summary>
    ''' <returns>複製したインスタンスのクローン</returns>
    Public Function Copy() As CNetworkFaxPermanentInf
        ' Each part of the clone comes from its own Copy call, so the clone does not share this
        ' instance's references to the two parameter objects.
        Return New CNetworkFaxPermanentInf With _
            {.Report = Report.Copy, _
             .NetworkFaxSetting = NetworkFaxSetting.Copy}
    End Function

    ''' <summary>
    ''' 同じパラメータを保持しているかチェックする
    ''' </summary>
    ''' <param name="objInfo">保持しているパラメータと同じものを所持するか</param>
    ''' <returns>TRUE:同じパラメータを所持する</returns>
    Public Overloads Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean
        With objInfo
            ' Stops at the first differing member. objInfo must not be Nothing, because reading
            ' .Report from it inside the With block would then raise NullReferenceException.
            If Me.Report.Equals(.Report) = False Then Return False
            If Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then Return False
        End With
        Return True
    End Function
#End Region

#Region "Newly add   [Network Fax]     [2011.8.29]"
    ''' <summary>
    ''' Created along with the instance like myReport, so NetworkFaxSetting.Copy and
    ''' NetworkFaxSetting.Equals have an object to call on unless the setter is given Nothing.
    ''' </summary>
    Private myNetworkFaxSetting As New Parameter.CNetworkFaxSetting
    ''' <summary>
    ''' Fax Setting
    ''' </summary>
    Public Property NetworkFaxSetting() As Parameter.CNetworkFaxSetting
        Set(ByVal value As Parameter.CNetworkFaxSetting)
            myNetworkFaxSetting = value
        End Set
        Get
            Return myNetworkFaxSetting
        End Get
    End Property
#End Region

End Class
End Namespace
