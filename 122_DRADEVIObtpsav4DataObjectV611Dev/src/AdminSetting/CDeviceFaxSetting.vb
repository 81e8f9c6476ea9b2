' Holds a device's fax settings, a display setting and four separate line settings, with a deep
' Copy and a field-by-field Equals. Each part is created with the object and is copied or compared
' through its own Copy and Equals.
Namespace AdminSetting
Public Class CDeviceFaxSetting
    Private myDisplaySetting As New Permanent.CFaxDisplaySetting
    ''' <summary>
    ''' Each line gets its own CFaxLineSetting instance, so changing one line's object does not
    ''' touch the others; Copy keeps this by copying each line on its own.
    ''' </summary>
    Private myLine1 As New Permanent.CFaxLineSetting
    Private myLine2 As New Permanent.CFaxLineSetting
    Private myLine3 As New Permanent.CFaxLineSetting
    Private myLine4 As New Permanent.CFaxLineSetting


    Public Property DisplaySetting() As Permanent.CFaxDisplaySetting
        Get
            Return Me.myDisplaySetting
        End Get
        Set(ByVal Value As Permanent.CFaxDisplaySetting)
            Me.myDisplaySetting = Value
        End Set
    End Property

    Public Property Line1() As Permanent.CFaxLineSetting
        Get
            Return Me.myLine1
        End Get
        Set(ByVal Value As Permanent.CFaxLineSetting)
            Me.myLine1 = Value
        End Set
    End Property

    Public Property Line2() As Permanent.CFaxLineSetting
        Get
            Return Me.myLine2
        End Get
        Set(ByVal Value As Permanent.CFaxLineSetting)
            Me.myLine2 = Value
        End Set
    End Property

    Public Property Line3() As Permanent.CFaxLineSetting
        Get
            Return Me.myLine3
        End Get
        Set(ByVal Value As Permanent.CFaxLineSetting)
            Me.myLine3 = Value
        End Set
    End Property

    Public Property Line4() As Permanent.CFaxLineSetting
        Get
            Return Me.myLine4
        End Get
        Set(ByVal Value As Permanent.CFaxLineSetting)
            Me.myLine4 = Value
        End Set
    End Property

    Public Function Copy() As CDeviceFaxSetting
        Dim obj As New CDeviceFaxSetting
        With obj
            ' A property set to Nothing would make its Copy call throw, since no check is made.
            .DisplaySetting = Me.DisplaySetting.Copy()
            .Line1 = Me.Line1.Copy()
            .Line2 = Me.Line2.Copy()
            .Line3 = Me.Line3.Copy()
            .Line4 = Me.Line4.Copy()
        End With
        Return obj
    End Function

    Public Overloads Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean
        With objInfo
            If (Me.DisplaySetting.Equals(.DisplaySetting) = False) Then Return False
            If (Me.Line1.Equals(.Line1) = False) Then Return False
            If (Me.Line2.Equals(.Line2) = False) Then Return False
            If (Me.Line3.Equals(.Line3) = False) Then Return False
            If (Me.Line4.Equals(.Line4) = False) Then Return False
        End With
        Return True
    End Function
End Class
End Namespace
