' Holds a sound flag as a string and a call time chosen from string constants, defaulting to
' "False" and "20". IsSound offers a Boolean view of the flag that is left out of XML, while Copy
' and Equals work on the raw strings.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    Public Class COuterTelephone
        Private mySound As String
        Private myCallTime As String

        ''' <summary>
        ''' Each constant's text is the number in its name; CallTime itself takes any string, as its
        ''' setter does not check against this list.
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

        Public Property Sound() As String
            Get
                Return (mySound)
            End Get
            Set(ByVal Value As String)
                mySound = Value
            End Set
        End Property

        Public Property CallTime() As String
            Get
                Return (myCallTime)
            End Get
            Set(ByVal Value As String)
                myCallTime = Value
            End Set
        End Property

        Public Sub New()
            ' False is stored as its string form "False", which CBool in IsSound reads back as
            ' False.
            mySound = False
            myCallTime = CallTime_20sec
        End Sub

        Public Function Copy() As COuterTelephone

            Dim work As New COuterTelephone()

            With work
                .Sound = Me.Sound
                .CallTime = Me.CallTime
            End With
            Return work

        End Function

        Public Function Equals(ByVal objInfo As COuterTelephone) As Boolean

            With objInfo
                ' Compares raw text, so a Sound of "true" and one of "True" are unequal here
                ' although IsSound returns True for both.
                If (Not Me.Sound.Equals(.Sound)) Then
                    Return (False)
                End If
                If (Not Me.CallTime.Equals(.CallTime)) Then
                    Return (False)
                End If
            End With
            Return (True)

        End Function

        ''' <summary>
        ''' Sound
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSound() As Boolean
            Get
                Return CBool(mySound)
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False", replacing whatever text Sound held before.
                mySound = value
            End Set
        End Property
    End Class

End Namespace
