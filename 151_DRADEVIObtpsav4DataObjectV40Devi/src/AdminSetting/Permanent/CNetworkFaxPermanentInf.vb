' Pairs the network-fax report options with the network-fax settings, both held as nested objects
' created up front. Copy clones each part through its own Copy method. Equals returns False as
' soon as Report differs and checks NetworkFaxSetting only when the reports match.
Namespace AdminSetting.Permanent
Public Class CNetworkFaxPermanentInf
    Private myReport As New Parameter.CNetworkFaxReport
    Private myNetworkFaxSetting As New Parameter.CNetworkFaxSetting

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

    Public Function Copy() As CNetworkFaxPermanentInf
        Dim objCopy As New CNetworkFaxPermanentInf

        With objCopy
            .Report = Me.Report.Copy
            .NetworkFaxSetting = Me.NetworkFaxSetting.Copy
        End With

        Return objCopy
    End Function

    ''' <summary>
    ''' objInfo must not be Nothing, and neither of Me's two parts may be Nothing, because each is
    ''' dereferenced directly.
    ''' </summary>
    Public Function Equals(objInfo As CNetworkFaxPermanentInf) As Boolean
        With Me
            If Not .Report.Equals(objInfo.Report) Then
                Return False
            ElseIf Not .NetworkFaxSetting.Equals(objInfo.NetworkFaxSetting) Then
                Return False
            End If
        End With

        Return True
    End Function
End Class
End Namespace
