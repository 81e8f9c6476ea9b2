Namespace AdminSetting.Permanent

''' <summary>
''' Network part of the fax line settings. It holds only the signal detection mode.
''' </summary>
Public Class CFaxLineNetworkSetting
    ''' <summary>
    ''' Value of "Signal Detection Mode" 
    ''' </summary>
    Public Const SignalDetectionMode_Number As String = "Number"

    ''' <summary>
    ''' Value of "Signal Detection Mode" 
    ''' </summary>
    Public Const SignalDetectionMode_Time As String = "Time"

    ''' <summary>
    ''' Signal Detection Mode : "Number" or "Time" 
    ''' </summary>
    Private mySignalDetectionMode As String

    ''' <summary>
    ''' Signal Detection Mode : "Number" or "Time" 
    ''' </summary>
    Public Property SignalDetectionMode() As String
        Get
            Return mySignalDetectionMode
        End Get
        Set(ByVal Value As String)
            mySignalDetectionMode = Value
        End Set
    End Property

    ''' <summary>
    ''' constructor 
    ''' </summary>
    Public Sub New()
        ' Number is the default, so a new instance never starts with Nothing. The setter accepts
        ' any text, not only the two constants.
        SignalDetectionMode = SignalDetectionMode_Number
    End Sub

    ''' <summary>
    ''' Copy this instance of [CFaxLineNetworkSetting].
    ''' </summary>
    ''' <returns>CFaxLineNetworkSetting</returns>
    Public Function Copy() As CFaxLineNetworkSetting
        Dim objCopy As New CFaxLineNetworkSetting
        With objCopy
            ' The constructor has already set Number; this line overwrites it with the source
            ' value.
            .SignalDetectionMode = Me.SignalDetectionMode
        End With

        Return objCopy
    End Function

    ''' <summary>
    ''' Compare the current [FaxLineNetworkSetting] with another [FaxLineNetworkSetting].
    ''' </summary>
    ''' <returns>Boolean</returns>
    Public Overloads Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean

        With objInfo
            ' Exact, case-sensitive comparison. The mode on this instance must not be Nothing.
            If Not (Me.SignalDetectionMode.Equals(.SignalDetectionMode)) Then
                Return False
            End If

        End With

        Return True

    End Function
End Class

''' <summary>
''' Permanent - Fax Line Setting.
''' </summary>
Public Class CFaxLineSetting
#Region "Members"
    ''' <summary>
    ''' Created up front so Copy and Equals can call into it on a new instance.
    ''' </summary>
    Private myNetworkSetting As New CFaxLineNetworkSetting

#End Region

    ''' <summary>
    ''' Fax Network Setting.
    ''' </summary>
    Public Property NetworkSetting() As CFaxLineNetworkSetting
        Get
            Return myNetworkSetting
        End Get
        Set(ByVal Value As CFaxLineNetworkSetting)
            myNetworkSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' Copy this instance of [CFaxLineSetting].
    ''' </summary>
    ''' <returns>CFaxLineSetting</returns>
    Public Function Copy() As CFaxLineSetting
        Dim objCopy As New CFaxLineSetting
        With objCopy
            ' Goes through CFaxLineNetworkSetting.Copy, so the copy does not share this instance's
            ' network object.
            .NetworkSetting = NetworkSetting.Copy()

        End With

        Return objCopy

    End Function

    ''' <summary>
    ''' Compare the current [CFaxLineSetting] with another [CFaxLineSetting].
    ''' </summary>
    ''' <returns>Boolean</returns>
    Public Overloads Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean
        With objInfo
            ' Equality is decided by the network setting alone.
            If Not (Me.NetworkSetting.Equals(.NetworkSetting)) Then
                Return False
            End If
        End With

        Return True
    End Function
End Class
End Namespace
