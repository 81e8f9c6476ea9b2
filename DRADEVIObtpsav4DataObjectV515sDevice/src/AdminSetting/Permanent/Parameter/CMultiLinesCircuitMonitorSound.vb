' Holds one enable value as text and offers two Boolean views of it: IsEnable reads and writes
' lowercase "true"/"false", while IsEnable_OnOff reads and writes "On"/"Off". Enable and both
' views share the single field, and Copy and Equals lower-case it, so letter case alone never
' makes two instances differ.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    Public Class CMultiLinesCircuitMonitorSound
        Private myEnable As String
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Sub New()
            ' CStr(False) gives "False"; lowering it matches the text IsEnable's setter writes.
            myEnable = CStr(False).ToLower
        End Sub

        Public Function Copy() As CMultiLinesCircuitMonitorSound
            Dim objCopyDest As New CMultiLinesCircuitMonitorSound
            With objCopyDest
                .Enable = Me.Enable.ToLower
            End With

            Return objCopyDest
        End Function

        Public Overloads Function Equals(ByVal objInfo As CMultiLinesCircuitMonitorSound) As Boolean
            With objInfo
                If Me.Enable.ToLower.Equals(.Enable.ToLower) = False Then Return False
            End With

            Return True
        End Function

        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "true" or "false" but throws InvalidCastException on "On", "Off"
                ' or an empty string.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value).ToLower
            End Set
        End Property

        <XmlIgnore()> Public Property IsEnable_OnOff() As Boolean
            Get
                ' A null or empty field is replaced with "Off" on read, so this getter can change
                ' stored state.
                If String.IsNullOrEmpty(myEnable) = True Then myEnable = CMultiLinesCircuitMonitorSound.COMMON_OFF
                ' Any value other than "on" in some letter case, including "true", reads as False.
                If myEnable.ToLower.Equals(CMultiLinesCircuitMonitorSound.COMMON_ON.ToLower) Then Return True Else Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnable = CMultiLinesCircuitMonitorSound.COMMON_ON
                Else
                    myEnable = CMultiLinesCircuitMonitorSound.COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
