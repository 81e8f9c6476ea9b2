' Groups one display setting and two line settings into a single object. Each part is created at
' its declaration, so a new instance is fully populated. Copy rebuilds the object from the parts'
' own Copy methods, and Equals compares the three parts in order. CDeviceNetworkSetting keeps one
' of these and calls both methods from its own Copy and Equals.
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent

Namespace AdminSetting
    Public Class CDeviceFaxSetting
        ''' <summary>
        ''' Field initializers run before the empty constructor body, so all three parts already
        ''' exist on any new object.
        ''' </summary>
        Private myDisplaySetting As New CFaxDisplaySetting
        Private myLine1 As New CFaxLineSetting
        ''' <summary>
        ''' Line2 has the same type as Line1 but is built by its own New, so the two lines start as
        ''' separate instances.
        ''' </summary>
        Private myLine2 As New CFaxLineSetting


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

        Public Sub New()
        End Sub

        '----------------------------------------------------------------
        ' データコピーメソッド
        '----------------------------------------------------------------
        Public Function Copy() As CDeviceFaxSetting
            ' The new object first builds default parts through its initializers, and the three
            ' assignments below then replace them.
            Dim data As CDeviceFaxSetting = New CDeviceFaxSetting
            With data
                .DisplaySetting = DisplaySetting.Copy
                .Line1 = Line1.Copy
                .Line2 = Line2.Copy
            End With
            Return data
        End Function

        Public Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean
            ' objInfo must not be Nothing because .DisplaySetting reads it. The first differing
            ' part returns False, and the later parts are not compared.
            With objInfo
                If Not DisplaySetting.Equals(.DisplaySetting) Then Return False
                If Not Line1.Equals(.Line1) Then Return False
                If Not Line2.Equals(.Line2) Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
