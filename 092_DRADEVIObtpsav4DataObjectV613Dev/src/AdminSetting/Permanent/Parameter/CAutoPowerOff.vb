' Holds whether automatic power-off is on, as the text "On" or "Off", together with a time value.
' IsEnable offers a Boolean view that XmlSerializer skips. Copy and Equals handle the text and the
' time object member by member.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    <XmlType("AutoPowerOff")> _
    Public Class CAutoPowerOff

        ''' <summary>
        ''' COMMON_OFF is a compile-time constant, so it can be used here before its declaration;
        ''' the field starts as "Off".
        ''' </summary>
        Private myEnable As String = COMMON_OFF
        Private myTime As New CTimeValue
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

        Public Property Time() As CTimeValue
            Get
                Return myTime
            End Get
            Set(ByVal value As CTimeValue)
                myTime = value
            End Set
        End Property
        Public Sub New()
        End Sub

        Public Function Copy() As CAutoPowerOff
            Dim objNewInstance As New CAutoPowerOff

            With objNewInstance
                .Enable = Me.Enable
                .Time = Me.Time.Copy()
            End With

            Return objNewInstance
        End Function

        Public Shadows Function Equals(ByVal objInfo As CAutoPowerOff) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Time.Equals(.Time) Then
                    Return False
                End If
            End With

            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The getter writes "Off" into the field when it is Nothing or empty, so merely
                ' reading IsEnable changes what Enable returns and what a later Equals compares.
                If (myEnable Is Nothing OrElse myEnable = String.Empty) Then
                    myEnable = COMMON_OFF
                End If
                ' Only the exact text "On" counts as enabled; "on" or "True" read as False.
                If (myEnable.Equals(COMMON_ON)) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If (Value) Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
