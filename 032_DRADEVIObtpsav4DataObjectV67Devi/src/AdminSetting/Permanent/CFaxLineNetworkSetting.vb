Namespace AdminSetting.Permanent
    Public Class CFaxLineNetworkSetting

        ''' <summary>
        ''' The two values the class itself uses for SignalDetectionMode. The property does not
        ''' restrict other values.
        ''' </summary>
        Public Const SignalDetectionMode_Number As String = "Number"
        Public Const SignalDetectionMode_Time As String = "Time"
#Region "Properties"
        Public Property SignalDetectionMode() As String
#End Region

#Region "Constructor"
        Public Sub New()
            ' Defaults to "Number".
            SignalDetectionMode = SignalDetectionMode_Number
        End Sub
#End Region

#Region "Operations"
        ''' <summary>
        ''' Copy this instance of Object.
        ''' </summary>
        Public Function Copy() As CFaxLineNetworkSetting
            Dim cln As New CFaxLineNetworkSetting
            With cln
                .SignalDetectionMode = Me.SignalDetectionMode
            End With
            Return cln
        End Function

        ''' <summary>
        ''' Verify a given Object to this instance of Object.
        ''' </summary>
        ''' <param name="objInfo">A given Object to be verified.</param>
        Public Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean
            With objInfo
                ' Case-sensitive and ordinal: "number" does not equal "Number". objInfo and both
                ' values must be non-Nothing.
                If Me.SignalDetectionMode.Equals(.SignalDetectionMode) = False Then Return False
            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
