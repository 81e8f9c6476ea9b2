' Holds the network fax report settings and the network fax settings as two nested objects, and
' clones or compares them as a pair. Copy asks each nested object for its own Copy. Equals checks
' the report first, and checks the fax settings only if the reports match.
Namespace AdminSetting.Permanent
''' <summary>
''' CNetworkFaxPermanentInfの概要の説明です
''' </summary>
Public Class CNetworkFaxPermanentInf
#Region "Member"
    ''' <summary>レポート設定</summary>
    Private myReport As New Parameter.CNetworkFaxReport

    ''' <summary>ネットワークFax設定</summary>
    Private myNetworkFaxSetting As New Parameter.CNetworkFaxSetting
#End Region

#Region "Property"
    ''' <summary>レポート設定</summary>
    Public Property Report() As Parameter.CNetworkFaxReport
        Get
            Return myReport
        End Get
        Set(ByVal Value As Parameter.CNetworkFaxReport)
            myReport = Value
        End Set
    End Property

    ''' <summary>ネットワークFax設定</summary>
    Public Property NetworkFaxSetting() As Parameter.CNetworkFaxSetting
        Get
            Return myNetworkFaxSetting
        End Get
        Set(ByVal Value As Parameter.CNetworkFaxSetting)
            ' Both setters store the given reference directly. Neither may be Nothing, since Copy
            ' and Equals call methods on both.
            myNetworkFaxSetting = Value
        End Set
    End Property

#End Region

#Region "Function"

    ''' <summary>
    ''' オブジェクトを複製する
    ''' </summary>
    ''' <returns>CNetworkFaxPermanentInfオブジェクト</returns>
    Public Function Copy() As CNetworkFaxPermanentInf
        Dim objInfo As New CNetworkFaxPermanentInf
        With objInfo
            .Report = Me.Report.Copy
            .NetworkFaxSetting = Me.NetworkFaxSetting.Copy
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' 比較を行う
    ''' </summary>
    ''' <param name="objInfo">比較対象のCNetworkFaxPermanentInfオブジェクト</param>
    ''' <returns>比較结果</returns>
    Public Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean
        ' objInfo must not be Nothing. Equality here means both nested Equals calls returned True.
        With objInfo
            If Me.Report.Equals(.Report) = False Then
                Return False
            End If
            If Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then
                Return False
            End If
        End With
        Return True
    End Function

#End Region

End Class
End Namespace
