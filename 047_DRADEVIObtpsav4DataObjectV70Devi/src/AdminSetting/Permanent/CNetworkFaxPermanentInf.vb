' Combines a network fax report setting and a network fax setting into one permanent unit. Copy
' and Equals touch the same two children in the same order, report first, so a new child must be
' added to both.
Namespace AdminSetting.Permanent

    Public Class CNetworkFaxPermanentInf
        Private myReport As New Parameter.CNetworkFaxReport
        Private myNetworkFaxSetting As New Parameter.CNetworkFaxSetting

        Public Property Report() As Parameter.CNetworkFaxReport
            Get
                Return Me.myReport
            End Get
            Set(ByVal Value As Parameter.CNetworkFaxReport)
                Me.myReport = Value
            End Set
        End Property

        Public Property NetworkFaxSetting() As Parameter.CNetworkFaxSetting
            Get
                Return Me.myNetworkFaxSetting
            End Get
            Set(ByVal Value As Parameter.CNetworkFaxSetting)
                Me.myNetworkFaxSetting = Value
            End Set
        End Property


        Public Function Copy() As CNetworkFaxPermanentInf
            Dim objWkCNetworkFaxPermanentInf As New CNetworkFaxPermanentInf
            ' Replaces the children that the new instance created for itself with the Copy results
            ' of this instance's children.
            objWkCNetworkFaxPermanentInf.Report = Me.Report.Copy
            objWkCNetworkFaxPermanentInf.NetworkFaxSetting = Me.NetworkFaxSetting.Copy
            Return objWkCNetworkFaxPermanentInf
        End Function

        Public Overloads Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean

            With objInfo
                ' Short-circuits on the report: the network fax setting is compared only when the
                ' reports match.
                If Not Me.Report.Equals(.Report) Then Return False
                If Not Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) Then Return False
                Return True
            End With

        End Function

    End Class
End Namespace
