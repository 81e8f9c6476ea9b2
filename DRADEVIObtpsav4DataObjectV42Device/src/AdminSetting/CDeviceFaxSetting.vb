Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent

Namespace AdminSetting
    ''' <summary>fax setting of device</summary>
    ''' <remarks>　</remarks>
    Public Class CDeviceFaxSetting
        ''' <summary>fax display setting info</summary>
        ''' <remarks>　</remarks>
        Private myDisplaySetting As New CFaxDisplaySetting
        ''' <summary>add tech settting info</summary>
        ''' <remarks>　</remarks>
        Private myLine1 As New CFaxLineSetting
        ''' <summary>add tech setting info</summary>
        ''' <remarks>　</remarks>
        Private myLine2 As New CFaxLineSetting

        ''' <summary>fax display setting info</summary>
        ''' <value></value>
        ''' <returns>　</returns>
        ''' <remarks></remarks>
        Public Property DisplaySetting() As CFaxDisplaySetting
            Get
                Return myDisplaySetting
            End Get
            Set(ByVal Value As CFaxDisplaySetting)
                myDisplaySetting = Value
            End Set
        End Property

        ''' <summary>add tech setting info</summary>
        ''' <value></value>
        ''' <returns>　</returns>
        ''' <remarks></remarks>
        Public Property Line1() As CFaxLineSetting
            Get
                ' Line1 and Line2 start as two separate instances, so changing one line does not
                ' affect the other unless the same object is later assigned to both.
                Return myLine1
            End Get
            Set(ByVal Value As CFaxLineSetting)
                myLine1 = Value
            End Set
        End Property
        ''' <summary>add tech setting info</summary>
        ''' <value></value>
        ''' <returns>　</returns>
        ''' <remarks></remarks>
        Public Property Line2() As CFaxLineSetting
            Get
                Return myLine2
            End Get
            Set(ByVal Value As CFaxLineSetting)
                myLine2 = Value
            End Set
        End Property

        ''' <summary>copy method</summary>
        ''' <returns>　</returns>
        ''' <remarks>　</remarks>
        Public Function Copy() As CDeviceFaxSetting
            ' Each part is replaced by the result of its own Copy, so how deep the copy goes
            ' depends on those methods. If any part has been set to Nothing, its Copy call throws
            ' a NullReferenceException.
            Dim objInfo As New CDeviceFaxSetting
            With objInfo
                .DisplaySetting = DisplaySetting.Copy
                .Line1 = Line1.Copy
                .Line2 = Line2.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>equals operator method</summary>
        ''' <param name="objInfo">target class</param>
        ''' <returns>　</returns>
        ''' <remarks>　</remarks>
        Public Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean
            ' A Nothing argument throws at the first member access. Otherwise the check returns
            ' False at the first part that differs and compares the two lines position by
            ' position.
            With objInfo
                If Not DisplaySetting.Equals(.DisplaySetting) Then Return False

                If Not Line1.Equals(.Line1) Then Return False

                If Not Line2.Equals(.Line2) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
