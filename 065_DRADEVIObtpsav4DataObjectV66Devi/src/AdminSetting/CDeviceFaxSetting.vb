' Holds a device's fax settings: one display setting and four line settings, Line1 through Line4,
' and the constructor creates each one. Copy fills a new instance with a copy of each of the five
' children. Equals compares them in the same order, display first, and returns False at the first
' one that differs. No child is checked for Nothing, so if a setter assigns Nothing, both methods
' throw.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent
Namespace AdminSetting
    Public Class CDeviceFaxSetting

        ' **************************** Fields and Properties definition ****************************
        Private myDisplaySetting As CFaxDisplaySetting
        'Line 1-4
        Private myLine1 As CFaxLineSetting
        Private myLine2 As CFaxLineSetting
        Private myLine3 As CFaxLineSetting
        Private myLine4 As CFaxLineSetting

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
        ''' All five children exist from construction, which Copy and Equals rely on.
        ''' </summary>
        Public Sub New()
            myDisplaySetting = New CFaxDisplaySetting
            myLine1 = New CFaxLineSetting
            myLine2 = New CFaxLineSetting
            myLine3 = New CFaxLineSetting
            myLine4 = New CFaxLineSetting
        End Sub
        Public Function Copy() As CDeviceFaxSetting
            Dim objInfo As New CDeviceFaxSetting
            With objInfo
                ' Each child is replaced by its own Copy result instead of being assigned by
                ' reference.
                .DisplaySetting = Me.DisplaySetting.Copy()

                .Line1 = Me.Line1.Copy()
                .Line2 = Me.Line2.Copy()
                .Line3 = Me.Line3.Copy()
                .Line4 = Me.Line4.Copy()

            End With

            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean
            ' objInfo must not be Nothing, as each check reads a property from it.
            With objInfo
                If Not Me.DisplaySetting.Equals(.DisplaySetting) Then Return False
                ' Lines are matched by number only, Line1 against the other's Line1, and never
                ' against a different line.
                If Not Me.Line1.Equals(.Line1) Then Return False
                If Not Me.Line2.Equals(.Line2) Then Return False
                If Not Me.Line3.Equals(.Line3) Then Return False
                If Not Me.Line4.Equals(.Line4) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
