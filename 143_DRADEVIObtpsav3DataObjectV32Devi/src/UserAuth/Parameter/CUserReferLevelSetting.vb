' Holds the refer-level switch and the level value, both as text, with value-style Copy and Equals
' and a Boolean view of the switch. A fresh object starts switched on with level "0". SetDefault
' keeps level "0" but switches it off, so the two starting states differ only in the switch.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' ¶¬Œ §ŒÀˆÊŒø”Ý’è
    ''' </summary>
    ''' <remarks>
    ''' v3.2‚ª‘ÎŒž
    ''' </remarks>
    <XmlType([Namespace]:="DataObjectV32.Device.UserAuth.Parameter")> _
    Public Class CUserReferLevelSetting

        Dim myEnableReferLevel As String
        Public Property EnableReferLevel() As String
            Get
                Return Me.myEnableReferLevel
            End Get
            Set(ByVal Value As String)
                Me.myEnableReferLevel = Value
            End Set
        End Property

        Dim myReferLevel As String
        Public Property ReferLevel() As String
            Get
                Return Me.myReferLevel
            End Get
            Set(ByVal Value As String)
                Me.myReferLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' ƒRƒ“ƒXƒgƒ‰ƒNƒ^
        ''' </summary>
        Public Sub New()
            Me.myEnableReferLevel = "On"
            Me.myReferLevel = "0"
        End Sub

        ''' <summary>
        ''' ‘ã“ü
        ''' </summary>
        Public Function Copy() As CUserReferLevelSetting
            Dim objInfo As CUserReferLevelSetting
            objInfo = New CUserReferLevelSetting()
            With objInfo
                .EnableReferLevel = Me.EnableReferLevel
                ' Strings cannot change in place, so copying the two references gives an
                ' independent copy.
                .ReferLevel = Me.ReferLevel
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' ‘ÎÛƒIƒuƒWƒFƒNƒg‚Æ“ñ“I”äŠr
        ''' </summary>
        ''' <param name="objInfo">”äŠr‘ÎÛ</param>
        ''' <returns>“¯“™’l(True=“¯“™)</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserReferLevelSetting) As Boolean
            With objInfo
                ' The argument must not be Nothing. Both fields compare as exact, case-sensitive
                ' text, so a level of "0" and one of "00" are unequal.
                If Me.EnableReferLevel.Equals(.EnableReferLevel) = False Then
                    Return False
                End If
                If Me.ReferLevel.Equals(.ReferLevel) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' ‚·‚×‚Ä‚Ì’l‚ðÄ‚«•œ‚¦
        ''' </summary>
        Public Sub SetDefault()
            Me.myEnableReferLevel = "Off"
            Me.myReferLevel = "0"
        End Sub

        ''' <summary>
        ''' XMLSerializer—p
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableReferLevel() As Boolean
            Get
                ' Any text except exactly "Off" reads as True: the "On" set by the constructor
                ' reads True, and the "Off" set by SetDefault reads False.
                If myEnableReferLevel = "Off" Then Return False Else Return True
            End Get
            Set(ByVal value As Boolean)
                ' Writes back only "On" or "Off", so after this setter the switch always holds one
                ' of those two texts.
                If value Then myEnableReferLevel = "On" Else myEnableReferLevel = "Off"
            End Set
        End Property
    End Class

End Namespace
