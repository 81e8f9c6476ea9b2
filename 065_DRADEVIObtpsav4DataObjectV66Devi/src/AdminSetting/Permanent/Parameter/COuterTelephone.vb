' Holds the outer telephone settings: Sound as the text "True" or "False" with a Boolean view in
' IsSound, and CallTime as text holding one of a fixed set of second counts. Only the two strings
' reach XML, since IsSound carries XmlIgnore. Copy and Equals cover both strings.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' OuterTelephone Class for parameter of permanent value
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COuterTelephone

        '[Member]
        'CallTime - 呼び出し時間constants belows
        Public Const CallTime_5sec As String = "5"
        ''' <summary>
        ''' With the 5-second value above, the constants run from "5" to "30" in steps of 5, then
        ''' from "60" to "240" in steps of 30; the CallTime setter does not check against them, so
        ''' any text can be stored.
        ''' </summary>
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


        Private mySound As String
        ''' <summary>Set/Get Sound</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property Sound() As String
            Get
                Return Me.mySound
            End Get
            Set(ByVal Value As String)
                Me.mySound = Value
            End Set
        End Property

        Private myCallTime As String
        ''' <summary>Set/Get CallTime</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property CallTime() As String
            Get
                Return Me.myCallTime
            End Get
            Set(ByVal value As String)
                Me.myCallTime = value
            End Set
        End Property
        ''' <summary>Set/Get IsSound</summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        <XmlIgnore()> Public Property IsSound() As Boolean
            Get
                ' The VB conversion accepts "True" or "False" in any case, and numeric text ("0"
                ' is False); empty or other text makes this throw InvalidCastException.
                Return CType(Me.mySound, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False", the forms the getter reads back.
                Me.mySound = CType(Value, String)
            End Set
        End Property

        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.mySound = CType(False, String)
            ' A new object starts with CallTime "20", the CallTime_20sec value, and Sound "False".
            Me.myCallTime = CallTime_20sec
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>COuterTelephone</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COuterTelephone
            Dim obj As New COuterTelephone
            With obj
                .Sound = Me.Sound
                .CallTime = Me.CallTime
            End With
            Return obj
        End Function

        ''' <summary>
        ''' compare
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>boolean</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COuterTelephone) As Boolean
            With objInfo
                ' Ordinal comparison, so "20" and "020" differ; objInfo and both strings on this
                ' side must be non-Nothing.
                If Me.Sound.Equals(.Sound) = False Then
                    Return False
                End If
                If Me.CallTime.Equals(.CallTime) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
