' Groups the permanent network fax report settings and the network fax settings into one object.
' The constructor fills both children. Copy builds a new holder and assigns each child's Copy
' result to it. Equals checks the two children in that same order.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CNetworkFaxPermanentInf

#Region "メンバー"
        Private myReport As CNetworkFaxReport
        Private myNetworkFaxSetting As CNetworkFaxSetting

#End Region

#Region "Public"

#Region "Property"

        ''' <summary>
        ''' Both properties accept Nothing. A child set to Nothing makes Copy and Equals throw when
        ''' they call its methods.
        ''' </summary>
        Public Property Report() As CNetworkFaxReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As CNetworkFaxReport)
                myReport = Value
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

#End Region

#End Region

#Region "コンストラクタ"

        Public Sub New()

            myReport = New CNetworkFaxReport()
            myNetworkFaxSetting = New CNetworkFaxSetting()

        End Sub

#End Region

#Region "Method"

        ''' <summary>Copy本体</summary>
        Public Function Copy() As CNetworkFaxPermanentInf

            Dim objInfo As New CNetworkFaxPermanentInf
            With objInfo

                ' Each child is copied into the fresh holder, replacing the default objects its
                ' constructor made.
                .Report = Me.Report.Copy
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy

            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 順次比較するメソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>比較結果</returns>
        Public Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean

            With objInfo
                ' Report is checked first, and a mismatch returns False at once.
                ' NetworkFaxSetting's Equals is called only when the reports match.
                If Not Me.Report.Equals(.Report) Then Return False
                If Not Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class
End Namespace
