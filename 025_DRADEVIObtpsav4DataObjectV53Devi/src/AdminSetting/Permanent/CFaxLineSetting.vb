' Defines a fax-line network setting that holds one string, the signal detection mode, and a
' wrapper class that owns one such setting. The mode defaults to Number from the constructor, and
' the two public constants name the values listed in the wrapper's summary, though the setter
' stores any string unchecked. Both classes copy by building a fresh instance and compare member
' by member, and the wrapper delegates both operations to the inner setting.
Namespace AdminSetting.Permanent
    Public Class CFaxLineNetworkSetting

        ''' <summary>
        ''' Has no initializer; the constructor sets it to Number, so every instance made through
        ''' New starts with that mode.
        ''' </summary>
        Private mySignalDetectionMode As String

        Public Const SignalDetectionMode_Number As String = "Number"
        Public Const SignalDetectionMode_Time As String = "Time"

        Public Property SignalDetectionMode() As String
            Get
                Return Me.mySignalDetectionMode
            End Get
            Set(ByVal value As String)
                Me.mySignalDetectionMode = value
            End Set
        End Property

        Public Sub New()
            'Common - Common Setting
            Me.SignalDetectionMode = SignalDetectionMode_Number
        End Sub
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxLineNetworkSetting
            Dim cls As New CFaxLineNetworkSetting
            With cls
                ' The new instance already holds Number from its constructor; this overwrites it
                ' with the source mode, whatever text that is.
                .SignalDetectionMode = Me.SignalDetectionMode
            End With

            Return cls
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean
            With objInfo
                ' Ordinal and case-sensitive: Time and time compare as different modes; objInfo
                ' must not be Nothing.
                If (Not Me.SignalDetectionMode.Equals(.SignalDetectionMode)) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    ''' <summary>Set the FaxLine’s information.
    ''' FaxLine information list
    ''' * The value domain of user group is as follows.
    ''' xmlns::Common,
    ''' xsd::complexType name="CommonSetting"
    ''' xsd:element name="SignalDetectionMode" type="xsd:string"
    ''' Number
    ''' Time
    ''' </summary>
    Public Class CFaxLineSetting

        ''' <summary>
        ''' Starts as a new network setting, so its mode reads Number until changed.
        ''' </summary>
        Private myNetworkSetting As New CFaxLineNetworkSetting

        Public Property NetworkSetting() As CFaxLineNetworkSetting
            Get
                Return Me.myNetworkSetting
            End Get
            Set(ByVal value As CFaxLineNetworkSetting)
                Me.myNetworkSetting = value
            End Set
        End Property
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxLineSetting
            Dim cls As New CFaxLineSetting
            With cls
                ' Uses the inner Copy, which returns a new CFaxLineNetworkSetting, so changing the
                ' copy's mode later leaves this object's mode as it was.
                .NetworkSetting = Me.NetworkSetting.Copy()
            End With

            Return cls
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean
            With objInfo
                If (Not Me.NetworkSetting.Equals(.NetworkSetting)) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

End Namespace
