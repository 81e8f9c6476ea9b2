' Bundles the network fax setting and the network fax report. Copy fills a new instance with each
' member's Copy result. Equals compares the report first and then the setting, returning False at
' the first difference.
Namespace AdminSetting.Permanent
Public Class CNetworkFaxPermanentInf

#Region "Member Variable"

    Private myNetworkFaxSetting As New Parameter.CNetworkFaxSetting
    Private myReport As New Parameter.CNetworkFaxReport

#End Region


#Region "Property"

    Public Property Report() As Parameter.CNetworkFaxReport
        Get
            Return myReport
        End Get
        Set(ByVal Value As Parameter.CNetworkFaxReport)
            myReport = Value
        End Set
    End Property

    Public Property NetworkFaxSetting() As Parameter.CNetworkFaxSetting
        Get
            Return myNetworkFaxSetting
        End Get
        Set(ByVal Value As Parameter.CNetworkFaxSetting)
            myNetworkFaxSetting = Value
        End Set
    End Property

#End Region

#Region "Public Function"

    Public Function Copy() As CNetworkFaxPermanentInf
        Dim _NewObj As CNetworkFaxPermanentInf = New CNetworkFaxPermanentInf()
        ' The defaults that New built for the clone are replaced by copies of Me's members, report
        ' first.
        _NewObj.Report = Me.Report.Copy
        _NewObj.NetworkFaxSetting = Me.NetworkFaxSetting.Copy
        Return _NewObj
    End Function

    ''' <summary>
    ''' objInfo must not be Nothing, and neither may Me's Report or NetworkFaxSetting, since Equals
    ''' is called on each.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean
        Dim _objInfo As CNetworkFaxPermanentInf = objInfo

        If Not Me.Report.Equals(_objInfo.Report) Then Return False
        If Not Me.NetworkFaxSetting.Equals(_objInfo.NetworkFaxSetting) Then Return False

        _objInfo = Nothing
        Return True
    End Function

#End Region
End Class
End Namespace
