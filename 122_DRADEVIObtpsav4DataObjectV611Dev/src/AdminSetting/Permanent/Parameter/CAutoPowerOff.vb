Namespace AdminSetting.Permanent.Parameter

''' <summary>
''' AutoPowerOff Setting for Sleep mode
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(TypeName:="AutoPowerOff")> _
Public Class CAutoPowerOff

#Region "Constant"
    ''' <summary>
    ''' Enable is expected to hold one of these two exactly. IsEnable matches them case-sensitively.
    ''' </summary>
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

#End Region

#Region "Contructors"
    Public Sub New()
        Me.myEnable = COMMON_OFF
        ' Time goes through its own Copy and is compared in Equals, so it must not be Nothing.
        Me.myTime = New CTimeValue
    End Sub

#End Region

#Region "Publish Functions"

    ''' <summary>
    ''' Do coping the current object
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CAutoPowerOff
        Dim objNewObj As New CAutoPowerOff

        With objNewObj
            .Enable = Me.Enable
            .Time = Me.Time.Copy()
        End With
        Return objNewObj
    End Function

    ''' <summary>
    ''' Check if the current object is equal to the input object
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CAutoPowerOff) As Boolean
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.Time.Equals(.Time) Then Return False
        End With

        equals = True
    End Function

#End Region

#Region "Properties"
    Private myEnable As String
    Private myTime As CTimeValue

    ''' <summary>
    ''' Auto power-off: enable
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' The time to power off
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Time() As CTimeValue
        Get
            Return myTime
        End Get
        Set(ByVal Value As CTimeValue)
            myTime = Value
        End Set
    End Property

    ''' <summary>
    ''' Check the property is "On" or not (related to COMMON_ON)
    ''' </summary>
    ''' <value>[IN] Status</value>
    ''' <returns>[OUT] Status is "On" or error</returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Reading IsEnable writes COMMON_OFF into a Nothing or empty Enable. Afterwards
            ' Enable, Equals and serialization see "Off" instead of the empty value.
            If myEnable Is Nothing OrElse myEnable = String.Empty Then
                myEnable = COMMON_OFF
            End If

            If myEnable.Equals(COMMON_ON) Then
                Return True
            End If

            ' Any text other than COMMON_ON, such as "on" or "True", reads as False and is left in
            ' place.
            Return False
        End Get

        Set(ByVal Value As Boolean)
            If Value Then
                myEnable = COMMON_ON
            Else
                myEnable = COMMON_OFF
            End If
        End Set
    End Property

#End Region

End Class

End Namespace
