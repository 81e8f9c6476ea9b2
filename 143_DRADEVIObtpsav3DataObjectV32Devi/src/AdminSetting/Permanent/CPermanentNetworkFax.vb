' Groups the permanent network fax report and setting objects under one type for XmlSerializer.
' Each slot starts as a new child object. Copy fills a new instance with each child's Copy result,
' and Equals is True only when both children report equal to the matching children of objInfo.
Option Strict On
Option Explicit On


Imports System.Xml.Serialization


Namespace AdminSetting.Permanent


    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> _
    Public Class CPermanentNetworkFax

        Private myNetworkFaxReport As New Parameter.CNetworkFaxReport
        Public Property NetworkFaxReport() As Parameter.CNetworkFaxReport
            Get
                Return myNetworkFaxReport
            End Get
            Set(ByVal value As Parameter.CNetworkFaxReport)
                myNetworkFaxReport = value
            End Set
        End Property

        Private myNetworkFaxSetting As New Parameter.CNetworkFaxSetting
        Public Property NetworkFaxSetting() As Parameter.CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal value As Parameter.CNetworkFaxSetting)
                myNetworkFaxSetting = value
            End Set
        End Property

        ' ==============================================================================
        ' To copy the object
        ' ==============================================================================
        Public Function Copy() As CPermanentNetworkFax

            ' The new instance's default children are replaced right away, so the objects built by
            ' its field initializers are discarded.
            Dim objInfo As New CPermanentNetworkFax

            With objInfo

                ' Both slots of this instance must be non-Nothing, since Copy is called on each.
                .NetworkFaxReport = NetworkFaxReport.Copy()
                .NetworkFaxSetting = NetworkFaxSetting.Copy()


            End With

            Return objInfo
        End Function

        ' ==============================================================================
        ' To compare data
        ' ==============================================================================
        Public Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean

            With objInfo

                ' objInfo must not be Nothing. The report is compared first, and a mismatch there
                ' returns without comparing the settings.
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
