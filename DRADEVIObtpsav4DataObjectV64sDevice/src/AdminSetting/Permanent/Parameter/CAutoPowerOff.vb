' Stores an on/off flag as the text "On" or "Off" together with a time value, serialised under the
' XML type name AutoPowerOff. IsEnable is the typed view of the flag and is excluded from XML, so
' only the Enable text is written. Copy and Equals cover the flag and the time.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

<XmlType("AutoPowerOff")> _
Public Class CAutoPowerOff

#Region "<<Const>>"
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"
#End Region

#Region "<<Variable>>"
    Private myEnable As String
    Private myTime As CTimeValue
#End Region

#Region "<<Properties>>"
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal value As String)
            Me.myEnable = value
        End Set
    End Property
    Public Property Time() As CTimeValue
        Get
            Return Me.myTime
        End Get
        Set(ByVal value As CTimeValue)
            Me.myTime = value
        End Set
    End Property
#End Region

#Region "<<Constructor>>"
    Public Sub New()
        Me.myEnable = COMMON_OFF
        Me.myTime = New CTimeValue
    End Sub
#End Region

#Region "<<Methods>>"
    Public Function Copy() As CAutoPowerOff
        Dim objCopy As New CAutoPowerOff
        With objCopy
            .Enable = Me.Enable
            .Time = Me.Time.Copy()
        End With
        Copy = objCopy
    End Function

    Public Overloads Function Equals(ByVal objInfo As CAutoPowerOff) As Boolean
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.Time.Equals(.Time) Then Return False
        End With
        Return True
    End Function
#End Region

#Region "<<IsProperty>>"
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Reading IsEnable also changes the field: Nothing or "" is replaced by "Off" before
            ' the test, so the Enable comparison in a later Equals against a default instance then
            ' matches.
            If Me.myEnable Is Nothing OrElse Me.myEnable = String.Empty Then
                Me.myEnable = COMMON_OFF
            End If
            ' Only the exact text "On" counts as enabled; "on", "True" or any other value gives
            ' False without being rewritten.
            If Me.myEnable.Equals(COMMON_ON) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal value As Boolean)
            If value Then
                Me.myEnable = COMMON_ON
            Else
                Me.myEnable = COMMON_OFF
            End If
        End Set
    End Property

#End Region


End Class
End Namespace
