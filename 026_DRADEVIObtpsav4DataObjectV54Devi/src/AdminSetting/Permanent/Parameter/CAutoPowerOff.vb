' Holds an auto power-off setting: an On/Off string and a time value object, serialized under the
' type name AutoPowerOff. IsEnable converts between the string and a Boolean and is left out of
' XML, so only the Enable text is stored. Copy copies the string and duplicates the time through
' its own Copy. Equals compares Enable, then Time.
Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType("AutoPowerOff")> _
    Public Class CAutoPowerOff
#Region "Member Variable"
        ''' <summary>
        ''' These are the only two values the IsEnable setter writes, and the getter treats exactly
        ''' "On" as True.
        ''' </summary>
        Public Const COMMON_ON As String = "On"

        Public Const COMMON_OFF As String = "Off"

        Private myEnable As String = COMMON_OFF
        Private myTime As New CTimeValue
#End Region

#Region "Property"
        '----------------------------------------------------------------------------------------------------
        '　機能：Enable
        '----------------------------------------------------------------------------------------------------
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：Time
        '----------------------------------------------------------------------------------------------------
        Public Property Time() As CTimeValue
            Get
                Return Me.myTime
            End Get
            Set(ByVal Value As CTimeValue)
                Me.myTime = Value
            End Set
        End Property

#End Region

#Region "IClone"
        '----------------------------------------------------------------------------------------------------
        '　機能：Copy
        '----------------------------------------------------------------------------------------------------
        Public Function Copy() As CAutoPowerOff
            Dim dest As New CAutoPowerOff

            With dest
                .Enable = Me.Enable
                ' The time object is duplicated through CTimeValue.Copy rather than shared, while
                ' the Enable string can be shared because strings are immutable.
                .Time = Me.Time.Copy
            End With

            Return dest
        End Function

        '----------------------------------------------------------------------------------------------------
        '　機能：Equals
        '----------------------------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CAutoPowerOff) As Boolean
            ' objInfo, this instance's Enable and this instance's Time must not be Nothing. The
            ' comparison is ordinal, so "On" and "on" differ even though both mean a different
            ' thing to IsEnable.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Time.Equals(.Time) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

#Region "Method"
        '----------------------------------------------------------------------------------------------------
        '　機能：IsEnable
        '----------------------------------------------------------------------------------------------------
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The getter writes back: a Nothing or empty Enable is replaced by "Off" before
                ' the test. Reading IsEnable on an instance with Enable = "" therefore leaves
                ' Enable as "Off", which then makes Equals fail against another instance still
                ' holding "".
                If Me.myEnable Is Nothing _
                    OrElse Me.myEnable = String.Empty Then
                    Me.myEnable = COMMON_OFF
                End If
                ' Case-sensitive, so "on" or "True" read as False.
                If Me.myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' After any set the field is exactly "On" or "Off", matching what the getter tests
                ' for.
                If value = True Then
                    Me.myEnable = COMMON_ON
                Else
                    Me.myEnable = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
