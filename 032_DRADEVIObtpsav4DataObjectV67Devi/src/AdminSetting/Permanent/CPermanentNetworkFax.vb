' Groups the persistent network fax report and network fax setting objects into one record. Both
' start as new instances. Copy builds a new record from each member's own Copy result, and Equals
' compares the two members in turn.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    Public Class CPermanentNetworkFax
        Private myNetworkFaxReport As Parameter.CNetworkFaxReport = New Parameter.CNetworkFaxReport()
        Private myNetworkFaxSetting As Parameter.CNetworkFaxSetting = New Parameter.CNetworkFaxSetting()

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
        End Sub

        Public Function Copy() As CPermanentNetworkFax
            Dim objCopy As CPermanentNetworkFax = New CPermanentNetworkFax()

            With objCopy
                .NetworkFaxReport = NetworkFaxReport.Copy()
                .NetworkFaxSetting = NetworkFaxSetting.Copy()
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' It is an Overloads, not an Overrides, so it applies only when the argument is typed
        ''' CPermanentNetworkFax. objInfo and both members must be non-Nothing, or a
        ''' NullReferenceException is raised.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
            With objInfo
                If Not (NetworkFaxReport.Equals(.NetworkFaxReport)) Then Return False
                If Not (NetworkFaxSetting.Equals(.NetworkFaxSetting)) Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
