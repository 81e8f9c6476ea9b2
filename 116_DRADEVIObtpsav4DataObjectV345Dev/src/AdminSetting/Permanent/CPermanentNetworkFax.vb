' Holds the two network fax parts, a report part and a setting part, as one unit that can be
' duplicated with Copy and compared with Equals. New fills both members, so Copy and Equals can
' call methods on them on a fresh instance; a member later set to Nothing would make them throw.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    Public Class CPermanentNetworkFax
        Private myNetworkFaxReport As Parameter.CNetworkFaxReport
        Private myNetworkFaxSetting As Parameter.CNetworkFaxSetting

        Public Property NetworkFaxReport() As Parameter.CNetworkFaxReport
            Get
                Return myNetworkFaxReport
            End Get
            Set(ByVal value As Parameter.CNetworkFaxReport)
                myNetworkFaxReport = value
            End Set
        End Property

        Public Property NetworkFaxSetting() As Parameter.CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal value As Parameter.CNetworkFaxSetting)
                myNetworkFaxSetting = value
            End Set
        End Property

        Public Sub New()
            myNetworkFaxReport = New Parameter.CNetworkFaxReport
            myNetworkFaxSetting = New Parameter.CNetworkFaxSetting
        End Sub

        Public Function Copy() As CPermanentNetworkFax
            ' Starts from a default instance and then replaces both members, so the result holds
            ' whatever each part's own Copy returns.
            Dim ret As New CPermanentNetworkFax
            With ret
                .NetworkFaxReport = Me.NetworkFaxReport.Copy
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy
            End With
            Return ret
        End Function

        Public Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
            With objInfo
                ' The members are compared in order, and the first mismatch returns False at once;
                ' objInfo must not be Nothing, because its members are read through With.
                If Me.NetworkFaxReport.Equals(.NetworkFaxReport) = False Then Return False
                If Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
