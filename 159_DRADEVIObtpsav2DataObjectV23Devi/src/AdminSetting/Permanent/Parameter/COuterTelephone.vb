' Holds an outside-line telephone setting: a sound flag stored as a string and a call time stored
' as a string of seconds. Constants name the allowed call times. Copy and Equals work on the two
' strings. IsSound gives a Boolean view of the same sound field, converting on each read and
' write, and is excluded from XML serialization.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter
    <Global.System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class COuterTelephone

#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Property"
        ''' <summary>
        ''' Each constant holds the number of seconds its name gives; for example CallTime_20sec is
        ''' "20", which is the default below. The CallTime setter does not check values against this
        ''' list.
        ''' </summary>
        Public Const CallTime_5sec As String = "5"
        Public Const CallTime_10sec As String = "10"
        Public Const CallTime_15sec As String = "15"
        Public Const CallTime_20sec As String = "20"
        Public Const CallTime_25sec As String = "25"
        Public Const CallTime_30sec As String = "30"
        Public Const CallTime_60sec As String = "60"
        Public Const CallTime_90sec As String = "90"
        Public Const CallTime_120sec As String = "120"
        Public Const CallTime_150sec As String = "150"
        Public Const CallTime_180sec As String = "180"
        Public Const CallTime_210sec As String = "210"
        Public Const CallTime_240sec As String = "240"
        ''' <summary>
        ''' CStr(False) yields "False", so the sound flag starts off in a form IsSound can convert
        ''' back.
        ''' </summary>
        Private mySound As String = CStr(False)
        Private myCallTime As String = CallTime_20sec

        ''' <summary>Sound</summary>
        Public Property Sound() As String
            Get
                Return mySound
            End Get
            Set(ByVal value As String)
                mySound = value
            End Set
        End Property
        ''' <summary>Call Time</summary>
        Public Property CallTime() As String
            Get
                Return myCallTime
            End Get
            Set(ByVal value As String)
                myCallTime = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Copy content of Current parameter instance to other instance.
        ''' </summary>
        ''' <returns>Other instance of COuterTelephone</returns>
        Public Function Copy() As COuterTelephone
            Dim newObj As New COuterTelephone
            With newObj
                .Sound = Sound
                .CallTime = CallTime
            End With
            Return newObj
        End Function

#Region "Compare"
        ''' <summary>
        ''' Compares the raw strings, so "True" and "true" differ here even though IsSound reads
        ''' both as True.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COuterTelephone) As Boolean
            With objInfo
                If Not Sound.Equals(.Sound) Then
                    Return False
                End If
                If Not CallTime.Equals(.CallTime) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

#Region "Compare to Boolean"

        <Global.System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSound() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case, and numeric strings. It
                ' throws InvalidCastException for other text, such as an empty string set through
                ' Sound.
                Return CBool(mySound)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", which then travels through the Sound property and XML.
                mySound = CStr(value)
            End Set
        End Property
#End Region
#End Region

    End Class
End Namespace
