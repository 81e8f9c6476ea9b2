' Groups an input, output and simulation profile into one settings object, and each part starts as
' a new instance. Copy builds a new holder from each part's own Copy. Equals compares the three
' parts in turn, so a caller can clone a setting, edit the clone and check whether anything
' changed.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
Public Class CIccProfile
    Private myInputProfile As New CInputProfile
    Private myOutputProfile As New COutputProfile
    Private mySimulationProfile As New CSimulationProfile

    Public Property InputProfile() As CInputProfile
        Get
            Return myInputProfile
        End Get
        Set(ByVal value As CInputProfile)
            myInputProfile = value
        End Set
    End Property

    Public Property OutputProfile() As COutputProfile
        Get
            Return myOutputProfile
        End Get
        Set(ByVal value As COutputProfile)
            myOutputProfile = value
        End Set
    End Property

    Public Property SimulationProfile() As CSimulationProfile
        Get
            Return mySimulationProfile
        End Get
        Set(ByVal value As CSimulationProfile)
            mySimulationProfile = value
        End Set
    End Property

    ''' <summary>
    ''' Each part of the new instance is replaced through its setter by the result of that part's
    ''' Copy, so how deep the clone goes depends on those Copy methods.
    ''' </summary>
    Public Function Copy() As CIccProfile
        Dim objCpy As New CIccProfile()
        With objCpy
            .InputProfile = InputProfile.Copy()
            .OutputProfile = OutputProfile.Copy()
            .SimulationProfile = SimulationProfile.Copy()
        End With
        Return objCpy
    End Function

    ''' <summary>
    ''' Checks the parts in order and stops at the first difference; a Nothing argument raises
    ''' NullReferenceException when its InputProfile is read.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CIccProfile) As Boolean
        With objInfo

            If Not InputProfile.Equals(objInfo.InputProfile) Then
                Return False
            End If
            If Not OutputProfile.Equals(objInfo.OutputProfile) Then
                Return False
            End If
            If Not SimulationProfile.Equals(objInfo.SimulationProfile) Then
                Return False
            End If

        End With

        Return True
    End Function

End Class
End Namespace
