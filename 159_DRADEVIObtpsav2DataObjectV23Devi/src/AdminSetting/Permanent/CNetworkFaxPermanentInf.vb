' Holds the permanent network fax settings as two nested objects, a report setting and a fax
' setting. The constructor creates both, Copy asks each for its own copy, and Equals returns True
' only when both nested Equals calls succeed.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 網絡發傳真的設置，用於管理員設置傳真目標，調用網絡發傳真應用時需要簡單設置即可立即調用
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent")> _
    Public Class CNetworkFaxPermanentInf
        Private myReport As Parameter.CNetworkFaxReport
        Private myNetworkFaxSetting As Parameter.CNetworkFaxSetting

        Public Property Report() As Parameter.CNetworkFaxReport
            Get
                Return myReport
            End Get
            Set(ByVal value As Parameter.CNetworkFaxReport)
                myReport = value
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


        ''' <summary>
        ''' Creating both members here is what lets Copy and Equals call through them without
        ''' checks.
        ''' </summary>
        Sub New()
            myReport = New Parameter.CNetworkFaxReport
            myNetworkFaxSetting = New Parameter.CNetworkFaxSetting
        End Sub

        Public Function Copy() As CNetworkFaxPermanentInf
            Dim buf As New CNetworkFaxPermanentInf

            With buf
                ' Each nested object is copied through its own Copy, so the result shares neither
                ' instance with this one.
                .Report = Me.Report.Copy
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy
            End With

            Return buf
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and the check stops at Report if that member differs.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean

            With objInfo
                If Not Me.Report.Equals(.Report) Then
                    Return False
                End If
                If Not Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class
End Namespace
