' Holds a device's fax settings as one display setting and four line settings, each a separate
' object created at construction. Copy builds a new instance from each part's Copy, and Equals
' compares the same five parts in the same order, stopping at the first that differs.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Namespace AdminSetting

    Public Class CDeviceFaxSetting

        ''' <summary>
        ''' Each line gets its own instance, so on a new object changing Line1 does not touch Line2.
        ''' </summary>
        Private myDisplaySetting As New CFaxDisplaySetting
        Private myLine1 As New CFaxLineSetting
        Private myLine2 As New CFaxLineSetting
        Private myLine3 As New CFaxLineSetting
        Private myLine4 As New CFaxLineSetting

        Public Property DisplaySetting() As CFaxDisplaySetting
            Get
                Return myDisplaySetting
            End Get
            Set(ByVal Value As CFaxDisplaySetting)
                myDisplaySetting = Value
            End Set
        End Property
        Public Property Line1() As CFaxLineSetting
            Get
                Return myLine1
            End Get
            Set(ByVal Value As CFaxLineSetting)
                myLine1 = Value
            End Set
        End Property
        Public Property Line2() As CFaxLineSetting
            Get
                Return myLine2
            End Get
            Set(ByVal Value As CFaxLineSetting)
                myLine2 = Value
            End Set
        End Property
        Public Property Line3() As CFaxLineSetting
            Get
                Return myLine3
            End Get
            Set(ByVal Value As CFaxLineSetting)
                myLine3 = Value
            End Set
        End Property
        Public Property Line4() As CFaxLineSetting
            Get
                Return myLine4
            End Get
            Set(ByVal Value As CFaxLineSetting)
                myLine4 = Value
            End Set
        End Property

        ''' <summary>
        ''' Every part must be non-Nothing or its Copy call throws NullReferenceException; the
        ''' copies replace the parts the constructor made.
        ''' </summary>
        Public Function Copy() As CDeviceFaxSetting
            Dim objInfo As New CDeviceFaxSetting
            With objInfo
                .DisplaySetting = DisplaySetting.Copy
                .Line1 = Line1.Copy
                .Line2 = Line2.Copy
                .Line3 = Line3.Copy
                .Line4 = Line4.Copy
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' objInfo must not be Nothing; DisplaySetting is compared first, then Line1 to Line4, so a
        ''' difference in DisplaySetting returns False before any line is checked.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean
            With objInfo
                If DisplaySetting.Equals(.DisplaySetting) = False Then Return False
                If Line1.Equals(.Line1) = False Then Return False
                If Line2.Equals(.Line2) = False Then Return False
                If Line3.Equals(.Line3) = False Then Return False
                If Line4.Equals(.Line4) = False Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
