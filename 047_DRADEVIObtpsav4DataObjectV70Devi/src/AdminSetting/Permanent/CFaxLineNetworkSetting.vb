' Keeps the fax line's signal detection mode as a string. "Number" and "Time" are offered as
' constants, and "Number" is the default. Copy and Equals handle that single string.
Namespace AdminSetting.Permanent

    Public Class CFaxLineNetworkSetting
        Public Const SignalDetectionMode_Number As String = "Number"
        Public Const SignalDetectionMode_Time As String = "Time"

        Private mySignalDetectionMode As String

        Public Property SignalDetectionMode() As String
            Get
                Return Me.mySignalDetectionMode
            End Get
            Set(ByVal value As String)
                ' Stores any string; nothing here limits it to the two constants.
                Me.mySignalDetectionMode = value
            End Set
        End Property

        Public Sub New()
            Me.SignalDetectionMode = SignalDetectionMode_Number
        End Sub

        Public Function Copy() As CFaxLineNetworkSetting
            Dim objWkCFaxLineNetworkSetting As New CFaxLineNetworkSetting
            objWkCFaxLineNetworkSetting.SignalDetectionMode = Me.SignalDetectionMode
            Return objWkCFaxLineNetworkSetting
        End Function

        Public Overloads Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean

            With objInfo
                ' Case-sensitive comparison. objInfo must not be Nothing.
                If Not Me.SignalDetectionMode.Equals(.SignalDetectionMode) Then Return False
                Return True
            End With

        End Function

    End Class
End Namespace
