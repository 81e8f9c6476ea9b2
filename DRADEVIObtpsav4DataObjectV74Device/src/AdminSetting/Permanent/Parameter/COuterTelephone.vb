Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>This class have Outer Telephone information.</summary>
    Public Class COuterTelephone

#Region "Constant"
        ''' <summary>5 sec</summary>
        Public Const CallTime_5sec As String = "5"
        ''' <summary>10 sec</summary>
        Public Const CallTime_10sec As String = "10"
        ''' <summary>15 sec</summary>
        Public Const CallTime_15sec As String = "15"
        ''' <summary>20 sec</summary>
        Public Const CallTime_20sec As String = "20"
        ''' <summary>25 sec</summary>
        Public Const CallTime_25sec As String = "25"
        ''' <summary>30 sec</summary>
        Public Const CallTime_30sec As String = "30"
        ''' <summary>60 sec</summary>
        Public Const CallTime_60sec As String = "60"
        ''' <summary>90 sec</summary>
        Public Const CallTime_90sec As String = "90"
        ''' <summary>120 sec</summary>
        Public Const CallTime_120sec As String = "120"
        ''' <summary>150 sec</summary>
        Public Const CallTime_150sec As String = "150"
        ''' <summary>180 sec</summary>
        Public Const CallTime_180sec As String = "180"
        ''' <summary>210 sec</summary>
        Public Const CallTime_210sec As String = "210"
        ''' <summary>240 sec</summary>
        Public Const CallTime_240sec As String = "240"
#End Region

#Region "Member"
        ''' <summary>Sound</summary>
        Private mySound As String = False
        ''' <summary>Call time</summary>
        Private myCallTime As String = CallTime_20sec
#End Region

#Region "Property Set/Get Area"
        ''' <summary>Sound</summary>
        Public Property Sound() As String
            Get
                ' mySound is initialised from Boolean False, which VB converts to the text
                ' "False". Sound therefore holds Boolean text, not "On" or "Off".
                Return Me.mySound
            End Get
            Set(ByVal Value As String)
                Me.mySound = Value
            End Set
        End Property

        ''' <summary>Call time</summary>
        Public Property CallTime() As String
            Get
                ' The CallTime_ constants are seconds written as text, such as "20", the default.
                ' The setter accepts any text.
                Return Me.myCallTime
            End Get
            Set(ByVal Value As String)
                Me.myCallTime = Value
            End Set
        End Property
#End Region

#Region "Constructor and Destructor"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Constructor of COuterTelephone class.</summary>
        ''' -----------------------------------------------------------------------------
        Public Sub New()

        End Sub
#End Region

#Region "Method"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Create copy of instance.</summary>
        ''' <returns>
        '''     Copy of instance.</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As COuterTelephone
            Dim wkInstance As New COuterTelephone
            With wkInstance
                ' Both members are strings, so direct assignment is enough.
                .Sound = Me.Sound
                .CallTime = Me.CallTime
            End With
            Return (wkInstance)
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Compare self and input value.</summary>
        ''' <param name="objInfo">
        '''     Target to compare.</param>
        ''' <returns>
        '''     Result of Compare. Same data: True, Other: False</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As COuterTelephone) As Boolean
            With objInfo
                ' objInfo and both members must not be Nothing. The comparison is ordinal, so
                ' "False" and "false" differ even though both read as False through IsSound.
                If (Me.Sound.Equals(.Sound) = False) Then
                    Return (False)
                End If
                If (Me.CallTime.Equals(.CallTime) = False) Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function
#End Region

#Region "Property Set/Get Area for Serialize"
        ''' <summary>Sound</summary>
        <XmlIgnore()> _
        Public Property IsSound() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, and also numeric text: "0" gives
                ' False and any other number gives True. Other text throws InvalidCastException.
                Return CBool(Me.mySound)
            End Get
            Set(ByVal Value As Boolean)
                ' Writing stores "True" or "False". Example: Sound "1" reads as True, and writing
                ' True back stores "True", which no longer Equals a copy still holding "1".
                Me.mySound = Value
            End Set
        End Property
#End Region

    End Class

End Namespace
