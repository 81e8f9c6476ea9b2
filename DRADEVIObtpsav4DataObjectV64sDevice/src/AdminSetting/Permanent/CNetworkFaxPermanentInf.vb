' Groups a network fax report object and a network fax setting object, both created in the
' constructor so a new instance has no Nothing parts. Copy builds a new instance and replaces each
' part with that part's Copy. Equals compares the report first and then the settings, stopping at
' the first difference.
Namespace AdminSetting.Permanent
    Public Class CNetworkFaxPermanentInf
        Private myReport As DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport
        Private myNetworkFaxSetting As DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting

#Region "プロパティ"
        Public Property Report() As DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport
            Get
                Return myReport
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport)
                myReport = value
            End Set
        End Property

        Public Property NetworkFaxSetting() As DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting)
                myNetworkFaxSetting = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' Assigning both fields here is what lets Copy and Equals dereference them without a
        ''' check.
        ''' </summary>
        Public Sub New()
            myReport = New DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport
            myNetworkFaxSetting = New DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CNetworkFaxSetting
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' Each part the constructor made is discarded and replaced by the result of the matching
        ''' Copy.
        ''' </summary>
        Public Function Copy() As CNetworkFaxPermanentInf
            Dim ret As New CNetworkFaxPermanentInf

            With ret
                .Report = Me.Report.Copy()
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy()
            End With

            Return ret
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. If a caller has set a part of this instance to Nothing, its
        ''' comparison throws, because Equals is called on that part.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean
            Dim target As CNetworkFaxPermanentInf = objInfo

            If Not Me.Report.Equals(target.Report) Then Return False
            If Not Me.NetworkFaxSetting.Equals(target.NetworkFaxSetting) Then Return False

            Return True
        End Function
#End Region

    End Class
End Namespace
