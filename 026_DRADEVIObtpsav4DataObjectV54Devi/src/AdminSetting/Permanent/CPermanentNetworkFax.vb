' Groups the permanent network fax report and setting objects into one unit that can be copied and
' compared as a whole. The constructor allocates both children, and Copy replaces them with each
' child's Copy result. Equals returns True only when both children's own Equals calls return True.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter


Namespace AdminSetting.Permanent
    Public Class CPermanentNetworkFax
        Private myNetworkFaxReport As CNetworkFaxReport
        Private myNetworkFaxSetting As CNetworkFaxSetting

        Public Property NetworkFaxReport() As CNetworkFaxReport
            Get
                Return myNetworkFaxReport
            End Get
            Set(ByVal Value As CNetworkFaxReport)
                myNetworkFaxReport = Value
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

        Public Sub New()
            myNetworkFaxReport = New CNetworkFaxReport()
            myNetworkFaxSetting = New CNetworkFaxSetting()
        End Sub

        Public Function Copy() As CPermanentNetworkFax
            Dim objInfo As New CPermanentNetworkFax()
            With objInfo
                .NetworkFaxReport = Me.NetworkFaxReport.Copy()
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' The report is checked first, and a False there skips the setting check; Me's two
        ''' children must be non-Nothing, or the call throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
            With objInfo
                If Not NetworkFaxReport.Equals(.NetworkFaxReport) Then
                    Return False
                End If
                If Not NetworkFaxSetting.Equals(.NetworkFaxSetting) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
