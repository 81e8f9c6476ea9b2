Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Class for Circuit Monitor Sound
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCircuitMonitorSound
        ' Circuit Monitor Sound Enable/Disable

        '-------------------------
        '外線受信
        '-------------------------
        Private myEnable As String = Boolean.FalseString
        ''' <summary>
        ''' Volume starts empty while ReceiveVolume and SendVolume start at "0". No range is
        ''' checked, so a new instance and one whose Volume is "0" do not compare equal.
        ''' </summary>
        Private myVolume As String = ""
        Private myReceiveVolume As String = "0"

        '-------------------------
        '外線発信
        '-------------------------
        Private mySendVolume As String = "0"

        ''' <summary>Gets or sets Circuit Monitor Sound Enable/Disable.</summary>
        ''' <value>possible value: True or False</value>
        ''' <returns>String</returns>
        ''' <remarks>Circuit Monitor Sound Enable/Disable</remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>Gets or sets Volume</summary>
        ''' <value></value>
        ''' <returns>String</returns>
        ''' <remarks>Circuit Monitor Sound Volume</remarks>
        Public Property Volume() As String
            Get
                Return myVolume
            End Get
            Set(ByVal Value As String)
                myVolume = Value
            End Set
        End Property

        ''' <summary>Gets or sets Receive Volume</summary>
        ''' <value></value>
        ''' <returns>String</returns>
        ''' <remarks>Circuit Monitor Sound Receive Volume</remarks>
        Public Property ReceiveVolume() As String
            Get
                Return myReceiveVolume
            End Get
            Set(ByVal Value As String)
                myReceiveVolume = Value
            End Set
        End Property

        ''' <summary>Gets or sets Send Volume</summary>
        ''' <value></value>
        ''' <returns>String</returns>
        ''' <remarks>Circuit Monitor Sound Send Volume</remarks>
        Public Property SendVolume() As String
            Get
                Return mySendVolume
            End Get
            Set(ByVal Value As String)
                mySendVolume = Value
            End Set
        End Property

        ''' <summary>
        ''' Deep copy of CCircuitMonitorSound
        ''' </summary>
        ''' <returns>Copied CCircuitMonitorSound</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCircuitMonitorSound
            ' All four members are strings, so direct assignment gives an independent copy.
            Dim objTmp As New CCircuitMonitorSound()
            With objTmp
                .Enable = Enable
                .Volume = Volume
                .ReceiveVolume = ReceiveVolume
                .SendVolume = SendVolume
            End With
            Return objTmp
        End Function

        ''' <summary>
        ''' Compare the property with specified object's.
        ''' </summary>
        ''' <param name="objInfo">Specified object to be compared</param>
        ''' <returns>If all property values are equal, returns True. Otherwise, returns False</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCircuitMonitorSound) As Boolean
            ' objInfo must not be Nothing, and none of this instance's four strings may be
            ' Nothing. Comparison is ordinal, so "false" written by IsEnable and the initial
            ' "False" count as different.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Volume.Equals(.Volume) = False Then
                    Return False
                End If
                If Me.ReceiveVolume.Equals(.ReceiveVolume) = False Then
                    Return False
                End If
                If Me.SendVolume.Equals(.SendVolume) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>Gets or sets whether to use Circuit Monitor Sound or not.</summary>
        ''' <value>Circuit Monitor Sound Enable/Disable. True if enable Circuit Monitor Sound, False if disable.</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading replaces an empty or Nothing Enable with "False". A getter call
                ' therefore changes the stored string and with it what Equals and the XML output
                ' see.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    myEnable = Boolean.FalseString
                End If

                ' CBool accepts "True"/"False" in any case and numeric strings such as "0" or "1".
                ' Any other text throws InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' This writes lower-case "true" or "false", unlike the "True"/"False" that CStr
                ' gives in CCircuitParameter. CBool reads both forms back the same way.
                myEnable = CStr(Value).ToLower()
            End Set
        End Property
    End Class

End Namespace
