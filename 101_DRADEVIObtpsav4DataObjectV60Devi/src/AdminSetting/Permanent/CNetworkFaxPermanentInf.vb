' Combines a network fax report and a network fax setting, both created with each instance. Copy
' builds a new instance from each part's own Copy, and Equals requires both parts to compare
' equal, checking the report first.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent

    Public Class CNetworkFaxPermanentInf

        Private myReport As CNetworkFaxReport = New CNetworkFaxReport()
        Public Property Report() As CNetworkFaxReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As CNetworkFaxReport)
                myReport = Value
            End Set
        End Property

        Private myNetworkFaxSetting As CNetworkFaxSetting = New CNetworkFaxSetting
        Public Property NetworkFaxSetting() As CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal value As CNetworkFaxSetting)
                myNetworkFaxSetting = value
            End Set
        End Property

        Public Sub New()
        End Sub

        Public Function Copy() As CNetworkFaxPermanentInf
            Dim getCls As New CNetworkFaxPermanentInf
            With getCls
                ' Report.Copy() and NetworkFaxSetting.Copy are the same kind of call; VB allows
                ' the parentheses to be left off a call with no arguments.
                .Report = Me.Report.Copy()
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy
            End With
            Return getCls
        End Function

        Public Overloads Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean

            With objInfo
                ' A Nothing objInfo, or a part set to Nothing on this instance, raises
                ' NullReferenceException instead of returning False.
                If Me.Report.Equals(.Report) = False Then
                    Return False
                End If
                If Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then
                    Return False
                End If
                Return True
            End With
        End Function
    End Class

End Namespace
