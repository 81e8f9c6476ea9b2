' Pairs a network-fax report object with network-fax settings so that both can be created, copied
' and compared together. The constructor creates both children. Copy makes a fresh instance and
' replaces each child with that child's own Copy. Equals compares the report first and the
' settings second, returning False as soon as one differs.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' NetworkFax情報

    Public Class CNetworkFaxPermanentInf

#Region "Property(Native)"

        Private myReport As CNetworkFaxReport
        Public Property Report() As CNetworkFaxReport
            Get
                Return myReport
            End Get
            Set(ByVal value As CNetworkFaxReport)
                myReport = value
            End Set
        End Property

        Private myNetworkFaxSetting As CNetworkFaxSetting
        Public Property NetworkFaxSetting() As CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal value As CNetworkFaxSetting)
                myNetworkFaxSetting = value
            End Set
        End Property

#End Region

#Region "Method"
        ''' コンストラクタ.
        Public Sub New()
            ' Both children must exist, because Copy and Equals call into them without checking
            ' for Nothing.
            Report = New CNetworkFaxReport
            NetworkFaxSetting = New CNetworkFaxSetting
        End Sub

        ''' オブジェクト複製
        Public Function Copy() As CNetworkFaxPermanentInf

            ' The children made by this constructor call are overwritten by the copies below.
            Dim objNew As CNetworkFaxPermanentInf = New CNetworkFaxPermanentInf
            With objNew
                'デバイス設定
                .Report = Report.Copy
                .NetworkFaxSetting = NetworkFaxSetting.Copy
            End With
            Return objNew

        End Function

        ''' 等価比較
        Public Overloads Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean

            ' Needs a non-Nothing argument. The settings are compared only when the reports match.
            With objInfo
                'デバイス設定
                If Not Report.Equals(.Report) Then
                    Return False
                End If
                If Not NetworkFaxSetting.Equals(.NetworkFaxSetting) Then
                    Return False
                End If
            End With
            Return True

        End Function

#End Region

    End Class
End Namespace
