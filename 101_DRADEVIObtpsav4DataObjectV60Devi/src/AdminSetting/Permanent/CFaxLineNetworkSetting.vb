' Holds one string setting, the signal detection mode, with Copy and Equals over it.
Namespace AdminSetting.Permanent

    Public Class CFaxLineNetworkSetting

        Private mySignalDetectionMode As String
        Public Property SignalDetectionMode() As String
            Get
                Return Me.mySignalDetectionMode
            End Get
            Set(ByVal Value As String)
                Me.mySignalDetectionMode = Value
            End Set
        End Property
        ''' <summary>
        ''' The two named mode values; the property itself accepts any string, including Nothing.
        ''' </summary>
        Public Const SignalDetectionMode_Number As String = "Number"
        Public Const SignalDetectionMode_Time As String = "Time"

        ''' <summary>
        ''' Starts in the "Number" mode, so a new instance never holds Nothing until a setter
        ''' assigns it.
        ''' </summary>
        Public Sub New()
            Me.SignalDetectionMode = SignalDetectionMode_Number
        End Sub

        Public Function Copy() As CFaxLineNetworkSetting
            Dim getCls As New CFaxLineNetworkSetting
            With getCls
                .SignalDetectionMode = Me.SignalDetectionMode
            End With
            Return getCls
        End Function

        Public Overloads Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean

            With objInfo
                ' Case-sensitive comparison; a Nothing mode on this instance raises
                ' NullReferenceException.
                If Me.SignalDetectionMode.Equals(.SignalDetectionMode) = False Then
                    Return False
                End If
                Return True
            End With
        End Function

    End Class

End Namespace
