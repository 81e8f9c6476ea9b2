' Holds circuit-monitor sound settings as four strings, with Copy and Equals working field by
' field and IsEnable giving a Boolean view of the Enable text.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter
    Public Class CCircuitMonitorSound

        ''' <summary>
        ''' Kept as text so it passes through unchanged. IsEnable converts it, so it must hold text
        ''' VB reads as a Boolean, such as "False" or "true".
        ''' </summary>
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Private myVolume As String = ""
        Public Property Volume() As String
            Get
                Return myVolume
            End Get
            Set(ByVal value As String)
                myVolume = value
            End Set
        End Property

        Private myReceiveVolume As String = "0"
        Public Property ReceiveVolume() As String
            Get
                Return myReceiveVolume
            End Get
            Set(ByVal value As String)
                myReceiveVolume = value
            End Set
        End Property

        Private mySendVolume As String = "0"
        Public Property SendVolume() As String
            Get
                Return mySendVolume
            End Get
            Set(ByVal value As String)
                mySendVolume = value
            End Set
        End Property

        Public Function Copy() As CCircuitMonitorSound

            Dim objInfo As New CCircuitMonitorSound

            With objInfo
                .Enable = Me.Enable
                .Volume = Me.Volume
                .ReceiveVolume = Me.ReceiveVolume
                .SendVolume = Me.SendVolume
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' Compares the four strings in order with ordinal, case-sensitive String.Equals, so
        ''' "False" and "false" count as different even though IsEnable reads both as False.
        ''' objInfo, and this instance's strings, must not be Nothing, or the call throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCircuitMonitorSound) As Boolean

            With objInfo

                If (Not Enable.Equals(.Enable)) Then
                    Return False
                End If

                If (Not Volume.Equals(.Volume)) Then
                    Return False
                End If

                If (Not ReceiveVolume.Equals(.ReceiveVolume)) Then
                    Return False
                End If

                If (Not SendVolume.Equals(.SendVolume)) Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>
        ''' When Enable is Nothing or empty, the getter writes "False" into the field, so reading
        ''' IsEnable can change Enable and what Equals sees. Text that is neither a Boolean word nor
        ''' a number makes CType throw InvalidCastException.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If Me.myEnable Is Nothing OrElse Me.myEnable.Length = 0 Then
                    Me.myEnable = Boolean.FalseString
                End If
                Return CType(Me.myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' CType(True, String) gives "True", and ToLower stores "true". The getter still
                ' converts that back, because VB's string-to-Boolean conversion ignores case.
                Me.myEnable = CType(value, String).ToLower()
            End Set
        End Property

    End Class
End Namespace
