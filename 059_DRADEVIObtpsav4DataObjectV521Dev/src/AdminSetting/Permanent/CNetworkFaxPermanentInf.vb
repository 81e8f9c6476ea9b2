' Pairs a network fax report node with a network fax setting node, each created by default. The
' pair is copied and compared member by member through the members' own Copy and Equals methods.
Imports System


Namespace AdminSetting.Permanent

    ''' <summary>CNetworkFaxPermanentInf</summary>
    Public Class CNetworkFaxPermanentInf

#Region "Member Variable"
        ''' <summary>
        ''' Both fields are constructed at declaration, so a new instance already holds default
        ''' report and setting objects.
        ''' </summary>
        Private myReport As New Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport()
        Private myNetworkFaxSetting As New Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting()
#End Region

#Region "Property"
        ''' <summary>[Report] Node</summary>
        Public Property Report() As Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport)
                myReport = Value
            End Set
        End Property

        ''' <summary>[Network Fax Setting] Node</summary>
        Public Property NetworkFaxSetting() As Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal Value As Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting)
                myNetworkFaxSetting = Value
            End Set
        End Property
#End Region

#Region "Method"

        ''' <summary>コピー</summary>
        Public Overloads Function Copy() As CNetworkFaxPermanentInf
            Dim objInfo As New CNetworkFaxPermanentInf()
            With objInfo
                ' The default members of the new instance are replaced here by copies of this
                ' instance's members, report first and setting second.
                .Report = Me.Report.Copy()
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean
            With objInfo
                ' Report is compared before the setting node, and the first mismatch ends the
                ' check. objInfo must not be Nothing.
                If Me.Report.Equals(.Report) = False Then Return False
                If Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
    
End Namespace
