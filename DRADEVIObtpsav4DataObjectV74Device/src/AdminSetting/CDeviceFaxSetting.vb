' Holds a device's fax settings as one display part plus four line parts, with the same deep Copy
' and member-by-member Equals as the other setting classes. The network settings class holds one
' of these and reaches it through both methods.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Namespace AdminSetting
    Public Class CDeviceFaxSetting
        Private myDisplaySetting As CFaxDisplaySetting = New CFaxDisplaySetting()
        ''' <summary>
        ''' Each line gets its own instance, so changing one line through its property never alters
        ''' another. Assigning the same object to two lines through the setters would tie those
        ''' lines together.
        ''' </summary>
        Private myLine1 As CFaxLineSetting = New CFaxLineSetting()
        Private myLine2 As CFaxLineSetting = New CFaxLineSetting()
        Private myLine3 As CFaxLineSetting = New CFaxLineSetting()
        Private myLine4 As CFaxLineSetting = New CFaxLineSetting()

        Public Property DisplaySetting() As CFaxDisplaySetting
            Get
                Return myDisplaySetting
            End Get
            Set(ByVal value As CFaxDisplaySetting)
                myDisplaySetting = value
            End Set
        End Property

        Public Property Line1() As CFaxLineSetting
            Get
                Return myLine1
            End Get
            Set(ByVal value As CFaxLineSetting)
                myLine1 = value
            End Set
        End Property

        Public Property Line2() As CFaxLineSetting
            Get
                Return myLine2
            End Get
            Set(ByVal value As CFaxLineSetting)
                myLine2 = value
            End Set
        End Property

        Public Property Line3() As CFaxLineSetting
            Get
                Return myLine3
            End Get
            Set(ByVal value As CFaxLineSetting)
                myLine3 = value
            End Set
        End Property

        Public Property Line4() As CFaxLineSetting
            Get
                Return myLine4
            End Get
            Set(ByVal value As CFaxLineSetting)
                myLine4 = value
            End Set
        End Property

        ''' <summary>
        ''' Each part is copied through its own Copy, so the returned object can be edited without
        ''' touching this one.
        ''' </summary>
        Public Function Copy() As CDeviceFaxSetting
            Dim objInfo As CDeviceFaxSetting = New CDeviceFaxSetting()
            objInfo.DisplaySetting = Me.DisplaySetting.Copy()
            objInfo.Line1 = Me.Line1.Copy()
            objInfo.Line2 = Me.Line2.Copy()
            objInfo.Line3 = Me.Line3.Copy()
            objInfo.Line4 = Me.Line4.Copy()
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean
            With objInfo
                If Not Me.DisplaySetting.Equals(.DisplaySetting) Then Return False
                If Not Me.Line1.Equals(.Line1) Then Return False
                If Not Me.Line2.Equals(.Line2) Then Return False
                If Not Me.Line3.Equals(.Line3) Then Return False
                If Not Me.Line4.Equals(.Line4) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
