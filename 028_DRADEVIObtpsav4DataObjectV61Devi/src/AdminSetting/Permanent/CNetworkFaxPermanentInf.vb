' Bundles the network fax report settings and the network fax settings, both created where they
' are declared. Copy builds a new instance from each part's own Copy result. Equals compares the
' report first, then the settings, and returns False at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter
Imports ex = DRADEVIO.bt.psa.v4.Exception.ExceptionManager

Namespace AdminSetting.Permanent
    ''' <summary>ネットワークFAX</summary>
    ''' <remarks></remarks>
    Public Class CNetworkFaxPermanentInf
        ''' <summary>
        ''' 報告
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Report() As CNetworkFaxReport
            Get
                Return Me.myReport
            End Get
            Set(ByVal value As CNetworkFaxReport)
                Me.myReport = value
            End Set
        End Property

        ''' <summary>
        ''' Although it is declared after its property, this field is initialized before the
        ''' constructor body runs, so Report is never Nothing on a newly built instance.
        ''' </summary>
        Private myReport As New CNetworkFaxReport

        ''' <summary>
        ''' ネットワークFAX
        ''' </summary>
        ''' <remarks></remarks>
        Public Property NetworkFaxSetting() As CNetworkFaxSetting
            Get
                Return Me.myNetworkFaxSetting
            End Get
            Set(ByVal value As CNetworkFaxSetting)
                Me.myNetworkFaxSetting = value
            End Set
        End Property

        Private myNetworkFaxSetting As New CNetworkFaxSetting

        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' インスタンスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CNetworkFaxPermanentInf
            ' The defaults that the field initializers create here are overwritten at once by the
            ' copied parts.
            Dim myObject As New CNetworkFaxPermanentInf
            With myObject
                .Report = Me.Report.Copy
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy
            End With
            Return myObject
        End Function

        ''' <summary>
        ''' インスタンスの同一チェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean
            ' objInfo must not be Nothing. If Report differs, the method returns False without
            ' comparing NetworkFaxSetting.
            Dim myObject As CNetworkFaxPermanentInf = objInfo
            With myObject
                If Me.Report.Equals(.Report) = False Then
                    Return False
                End If
                If Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then
                    Return False
                End If
            End With
            ' Reached only when both parts report equality.
            Return True
        End Function
    End Class
End Namespace
