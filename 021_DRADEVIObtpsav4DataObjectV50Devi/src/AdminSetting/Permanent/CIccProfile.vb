' Groups the input, output and simulation profile settings. Copy makes a new instance and replaces
' each of its three default profiles with the matching profile's own Copy. Equals compares input,
' output and simulation in that order through each profile's own Equals. It returns False at the
' first mismatch, and True only when all three agree.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' ICCProfileæƒ…å ±
    ''' </summary>
    Public Class CIccProfile
#Region "Member"
        '============ Define Field ============'
        ''' <summary>
        ''' å…¥åŠ›ãƒ—ãƒ­ãƒ•ã‚¡ã‚¤ãƒ«è¨­å®š
        ''' </summary>
        Private myInputProfile As New CInputProfile

        ''' <summary>
        ''' å‡ºåŠ›ãƒ—ãƒ­ãƒ•ã‚¡ã‚¤ãƒ«è¨­å®š
        ''' </summary>
        Private myOutputProfile As New COutputProfile

        ''' <summary>
        ''' æ¨¡å€£å°åˆ·ãƒ—ãƒ­ãƒ•ã‚¡ã‚¤ãƒ«è¨­å®š
        ''' </summary>
        Private mySimulationProfile As New CSimulationProfile

#End Region

#Region "Property"
        ''' <summary>
        ''' å…¥åŠ›ãƒ—ãƒ­ãƒ•ã‚¡ã‚¤ãƒ«è¨­å®š
        ''' </summary>
        Public Property InputProfile() As CInputProfile
            Get
                Return myInputProfile
            End Get
            Set(ByVal _value As CInputProfile)
                ' The setters store the reference as given. Copy and Equals dereference all three
                ' profiles, so none may be Nothing when they run.
                myInputProfile = _value
            End Set
        End Property
        ''' <summary>
        ''' å‡ºåŠ›ãƒ—ãƒ­ãƒ•ã‚¡ã‚¤ãƒ«è¨­å®š
        ''' </summary>
        Public Property OutputProfile() As COutputProfile
            Get
                Return myOutputProfile
            End Get
            Set(ByVal _value As COutputProfile)
                myOutputProfile = _value
            End Set
        End Property
        ''' <summary>
        ''' æ¨¡å€£å°åˆ·ãƒ—ãƒ­ãƒ•ã‚¡ã‚¤ãƒ«è¨­å®š
        ''' </summary>
        Public Property SimulationProfile() As CSimulationProfile
            Get
                Return mySimulationProfile
            End Get
            Set(ByVal _value As CSimulationProfile)
                mySimulationProfile = _value
            End Set
        End Property
#End Region

#Region "Copy/Equals"
        ''' <summary>
        ''' ã‚·ãƒªã‚¢ãƒ«åŒ–ï¼ˆè¤‡è£½ç”¨ï¼‰
        ''' </summary>
        Public Function Copy() As CIccProfile
            ' The new instance's constructed profiles are discarded and overwritten by copies
            ' below.
            Dim _obj As New CIccProfile

            With _obj
                .InputProfile = Me.InputProfile.Copy
                .OutputProfile = Me.OutputProfile.Copy
                .SimulationProfile = Me.SimulationProfile.Copy
            End With

            Return (_obj)
        End Function
        ''' <summary>
        ''' æ¯”è¼ƒ
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIccProfile) As Boolean
            ' objInfo must not be Nothing. Example: equal input profiles but different output
            ' profiles stop at the second check, and the simulation profile is never compared.
            With objInfo
                If Me.InputProfile.Equals(.InputProfile) = False Then
                    Return (False)
                End If
                If Me.OutputProfile.Equals(.OutputProfile) = False Then
                    Return (False)
                End If
                If Me.SimulationProfile.Equals(.SimulationProfile) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
#End Region

    End Class
End Namespace
