' Holds the signal detection mode as plain text, with public constants for the "Number" and "Time"
' values and "Number" as the starting value.
Namespace AdminSetting.Permanent
    Public Class CFaxLineNetworkSetting
        Public Const SignalDetectionMode_Number As String = "Number"
        Public Const SignalDetectionMode_Time As String = "Time"

        Private mySignalDetectionMode As String
        Public Property SignalDetectionMode() As String
            Get
                Return mySignalDetectionMode
            End Get
            Set(ByVal value As String)
                ' No check is made here, so any text, Nothing included, can be stored.
                mySignalDetectionMode = value
            End Set
        End Property

        Public Sub New()
            SignalDetectionMode = SignalDetectionMode_Number
        End Sub

        Public Function Copy() As CFaxLineNetworkSetting
            Dim ret As New CFaxLineNetworkSetting

            With ret
                .SignalDetectionMode = Me.SignalDetectionMode
                Return ret
            End With
        End Function

        Public Overloads Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean
            Dim target As CFaxLineNetworkSetting
            target = objInfo
            ' Exact, case-sensitive match, so a value of "number" would not equal "Number". The
            ' mode on this instance must be non-null.
            If Not Me.SignalDetectionMode.Equals(target.SignalDetectionMode) Then Return False
            Return True
        End Function

    End Class
End Namespace
