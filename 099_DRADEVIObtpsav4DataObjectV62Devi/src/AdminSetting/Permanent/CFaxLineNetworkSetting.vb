' Holds one signal detection mode string, starting at "Number", with Copy and an ordinal Equals
' over that single value.
Namespace AdminSetting.Permanent
Public Class CFaxLineNetworkSetting
#Region "Definition"
    ''' <summary>
    ''' These are the two known mode values. The property itself accepts any string, and nothing
    ''' checks it against them.
    ''' </summary>
    Public Const SignalDetectionMode_Number As String = "Number"
    Public Const SignalDetectionMode_Time As String = "Time"
#End Region
#Region "Variable Declaration"
    Private mySignalDetectionMode As String
#End Region
#Region "Property"
    Public Property SignalDetectionMode() As String
        Get
            Return mySignalDetectionMode
        End Get
        Set(ByVal Value As String)
            mySignalDetectionMode = Value
        End Set
    End Property
#End Region
    Public Sub New()
        ' The value is set through the property, so a new instance starts in "Number" mode.
        SignalDetectionMode = SignalDetectionMode_Number
    End Sub

#Region "Method"
    ' copy
    Public Function Copy() As CFaxLineNetworkSetting
        Dim obj As New CFaxLineNetworkSetting

        With obj
            .SignalDetectionMode = SignalDetectionMode
        End With

        Return obj
    End Function

    ' *	Method Name	:	Equals	*
    ' *	Return Type	:	Boolean	*
    ' *	Arguments	:	CFaxLineNetworkSetting	*
    ' *				objInfo									*
    ' *	Outline		:	Inspection of equality 			*
    Public Overloads Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean
        With objInfo
            ' objInfo and this SignalDetectionMode must be set. The comparison is case-sensitive,
            ' so "number" differs from "Number".
            If Me.SignalDetectionMode.Equals(.SignalDetectionMode) = False Then
                Return False
            End If

        End With
        Return True
    End Function
#End Region
End Class
End Namespace
