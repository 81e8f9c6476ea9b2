Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' Permanent - Click Network Fax menu in Machine Menu.
''' </summary>
Public Class CNetworkFaxPermanentInf

#Region "Members"
    ''' <summary>
    ''' Both parts are created up front so Copy and Equals can call into them; setting either to
    ''' Nothing breaks both.
    ''' </summary>
    Private myReport As New CNetworkFaxReport

    Private myNetworkFaxSetting As New CNetworkFaxSetting
#End Region

    ''' <summary>
    ''' Fax Report.
    ''' </summary>
    Public Property Report() As CNetworkFaxReport
        Get
            Return myReport
        End Get
        Set(ByVal Value As CNetworkFaxReport)
            myReport = Value
        End Set
    End Property

    ''' <summary>
    ''' Network fax Setting.
    ''' </summary>
    Public Property NetworkFaxSetting() As CNetworkFaxSetting
        Get
            Return myNetworkFaxSetting
        End Get
        Set(ByVal Value As CNetworkFaxSetting)
            myNetworkFaxSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' Copy this instance of [CNetworkFaxPermanentInf].
    ''' </summary>
    ''' <returns>CNetworkFaxPermanentInf</returns>
    Public Function Copy() As CNetworkFaxPermanentInf
        Dim objCopy As New CNetworkFaxPermanentInf

        With objCopy
            ' Each part goes through its own Copy instead of being shared by reference.
            .Report = Report.Copy()
            .NetworkFaxSetting = NetworkFaxSetting.Copy()

        End With

        Return objCopy
    End Function

    ''' <summary>
    ''' Compare the current [CNetworkFaxPermanentInf] with another [CNetworkFaxPermanentInf].
    ''' </summary>
    ''' <returns>Boolean</returns>
    Public Overloads Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean
        With objInfo
            ' The report is checked before the network fax setting, and the first difference
            ' returns False.
            If Not (Me.Report.Equals(.Report)) Then
                Return False
            End If

            If Not (Me.NetworkFaxSetting.Equals(.NetworkFaxSetting)) Then
                Return False
            End If

        End With

        Return True

    End Function

End Class
End Namespace
