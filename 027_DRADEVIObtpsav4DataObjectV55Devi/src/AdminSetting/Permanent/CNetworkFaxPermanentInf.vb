' Holds a network fax admin setting as two parts, a report object and a setting object, which the
' constructor builds fresh and which Copy and Equals handle by calling each part's own Copy and
' Equals in turn.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common

Namespace AdminSetting.Permanent
''' <summary>
''' ネットワークFAX管理者設定クラス
''' </summary>
''' <remarks></remarks>
Public Class CNetworkFaxPermanentInf

#Region "Constructor/Destructor"

    Public Sub New()
        Me.myReport = New Parameter.CNetworkFaxReport()
        Me.myNetworkFaxSetting = New Parameter.CNetworkFaxSetting()
    End Sub

#End Region

#Region "Copy/Compare method"

    ''' <summary>
    ''' The fresh parts built by the new object's constructor are replaced by copies made from this
    ''' instance, so Report and NetworkFaxSetting must not be Nothing when this is called.
    ''' </summary>
    Public Function Copy() As CNetworkFaxPermanentInf

        Dim copyObj As New CNetworkFaxPermanentInf()
        With copyObj
            .Report = Me.Report.Copy()
            .NetworkFaxSetting = Me.NetworkFaxSetting.Copy()
        End With

        Return copyObj

    End Function

    ''' <summary>
    ''' Checks Report before NetworkFaxSetting and returns False at the first part that differs;
    ''' objInfo must not be Nothing, since reading its members through With would throw.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean

        With objInfo

            If Me.Report.Equals(.Report) = False Then
                Return False
            End If
            If Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then
                Return False
            End If

        End With

        Return True

    End Function

#End Region

#Region "Property"

    ''' <summary>
    ''' ネットワークFAX予約受信設定
    ''' </summary>    
    Public Property Report() As Parameter.CNetworkFaxReport
        Get
            Return Me.myReport
        End Get
        Set(ByVal value As Parameter.CNetworkFaxReport)
            Me.myReport = value
        End Set
    End Property
    Private myReport As Parameter.CNetworkFaxReport


    ''' <summary>
    ''' ネットワークFAX設定
    ''' </summary>    
    Public Property NetworkFaxSetting() As Parameter.CNetworkFaxSetting
        Get
            Return Me.myNetworkFaxSetting
        End Get
        Set(ByVal value As Parameter.CNetworkFaxSetting)
            Me.myNetworkFaxSetting = value
        End Set
    End Property
    Private myNetworkFaxSetting As Parameter.CNetworkFaxSetting

#End Region

End Class
End Namespace
