' Holds the network fax report setting and the network fax setting as one persistent unit. The
' constructor builds both parts. Each part is copied through its own Copy and compared through its
' own Equals, report first.
Namespace AdminSetting.Permanent
'''<summary>
'''CNetworkFaxPermanentInfŔÇëSB
'''</summary>
Public Class CNetworkFaxPermanentInf
    ''' <summary>Ł@Faxoďxݒ </summary>
    Private myReport As Parameter.CNetworkFaxReport
    ''' <summary>Fax̊çßçęźů</summary>
    Private myNetworkFaxSetting As Parameter.CNetworkFaxSetting

    ''' <summary>Ł@Faxoďxݒ </summary>
    Public Property Report() As Parameter.CNetworkFaxReport
        Get
            Return myReport
        End Get
        Set(ByVal Value As Parameter.CNetworkFaxReport)
            myReport = Value
        End Set
    End Property

    ''' <summary>Fax̊çßçęźů</summary>
    Public Property NetworkFaxSetting() As Parameter.CNetworkFaxSetting
        Get
            Return myNetworkFaxSetting
        End Get
        Set(ByVal Value As Parameter.CNetworkFaxSetting)
            myNetworkFaxSetting = Value
        End Set
    End Property

    'RFC XOá
    Public Sub New()
        myReport = New Parameter.CNetworkFaxReport()
        myNetworkFaxSetting = New Parameter.CNetworkFaxSetting()
    End Sub

    'Ě¸R[s[
    Public Function Copy() As CNetworkFaxPermanentInf
        Dim obj As New CNetworkFaxPermanentInf
        With obj
            ' Assigning through the properties replaces the objects that the new instance's
            ' constructor created, so the result holds only the copies.
            .Report = Me.Report.Copy
            .NetworkFaxSetting = Me.NetworkFaxSetting.Copy
        End With
        Return obj
    End Function

    'ŰŔČ_ĚăĘmF
    Public Overloads Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean
        With objInfo
            ''Report
            If Me.Report.Equals(.Report) = False Then
                Return False
            End If
            ''NetworkFaxSetting
            If Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then
                Return False
            End If
        End With

        Return True
    End Function

End Class
End Namespace
