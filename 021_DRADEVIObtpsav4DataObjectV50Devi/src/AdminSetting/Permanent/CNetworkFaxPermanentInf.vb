' Pairs a network fax report setting with a network fax setting and supports copying and comparing
' them as a unit. Copy builds a new instance whose two children come from each child's own Copy.
' Equals compares Report first and NetworkFaxSetting second, and returns False at the first
' difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CNetworkFaxPermanentInf

        ''' <summary>
        ''' Both children are created with the object, so a fresh instance is ready for Copy and
        ''' Equals. Only the setters can leave a Nothing here.
        ''' </summary>
        Private myReport As New CNetworkFaxReport
        Private myNetworkFaxSetting As New CNetworkFaxSetting

        Public Property Report() As CNetworkFaxReport
            Get
                Return myReport
            End Get
            Set(ByVal _Value As CNetworkFaxReport)
                myReport = _Value
            End Set
        End Property


        Public Property NetworkFaxSetting() As CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal _Value As CNetworkFaxSetting)
                myNetworkFaxSetting = _Value
            End Set
        End Property

#Region "Method"
        ''' <summary>
        ''' ã‚·ãƒªã‚¢ãƒ«åŒ–ï¼ˆè¤‡è£½æ™‚ï¼‰
        ''' </summary>
        Public Function Copy() As CNetworkFaxPermanentInf

            Dim retNetworkFaxPermanent As New CNetworkFaxPermanentInf

            With retNetworkFaxPermanent
                .Report = Me.Report.Copy()
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy()
            End With

            Return (retNetworkFaxPermanent)
        End Function

        ''' <summary>
        ''' åŒç­‰æ€§ç¢ºä¿
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean

            ' objInfo must not be Nothing, because its two members are read inside the With block.
            With objInfo
                If Me.Report.Equals(.Report) = False Then
                    Return (False)
                End If
                If Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then
                    Return (False)
                End If

            End With

            Return (True)

        End Function

#End Region

    End Class
End Namespace
