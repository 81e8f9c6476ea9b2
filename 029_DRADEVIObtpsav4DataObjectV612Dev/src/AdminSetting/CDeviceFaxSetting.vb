' Holds a device's fax settings: one display setting and four line settings of the same type, kept
' as separate properties rather than as a list. Copy and Equals pass each of the five parts to its
' own Copy or Equals, so every part must be non-Nothing for them to work.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting
Public Class CDeviceFaxSetting
    Private myDisplaySetting As New Permanent.CFaxDisplaySetting
    ''' <summary>
    ''' Each of the four lines is its own object, created on construction, so no two lines share one
    ''' setting object.
    ''' </summary>
    Private myLine1 As New Permanent.CFaxLineSetting
    Private myLine2 As New Permanent.CFaxLineSetting
    Private myLine3 As New Permanent.CFaxLineSetting
    Private myLine4 As New Permanent.CFaxLineSetting

    Public Property DisplaySetting As Permanent.CFaxDisplaySetting
        Get
            Return myDisplaySetting
        End Get
        Set(value As Permanent.CFaxDisplaySetting)
            myDisplaySetting = value
        End Set
    End Property

    Public Property Line1 As Permanent.CFaxLineSetting
        Get
            Return myLine1
        End Get
        Set(value As Permanent.CFaxLineSetting)
            myLine1 = value
        End Set
    End Property

    Public Property Line2 As Permanent.CFaxLineSetting
        Get
            Return myLine2
        End Get
        Set(value As Permanent.CFaxLineSetting)
            myLine2 = value
        End Set
    End Property

    Public Property Line3 As Permanent.CFaxLineSetting
        Get
            Return myLine3
        End Get
        Set(value As Permanent.CFaxLineSetting)
            myLine3 = value
        End Set
    End Property

    Public Property Line4 As Permanent.CFaxLineSetting
        Get
            Return myLine4
        End Get
        Set(value As Permanent.CFaxLineSetting)
            myLine4 = value
        End Set
    End Property

    ''' <summary>
    ''' The copy gets each part's own Copy, which replaces the defaults built by New
    ''' CDeviceFaxSetting.
    ''' </summary>
    Public Function Copy() As CDeviceFaxSetting
        Dim ObjCopy As New CDeviceFaxSetting
        With ObjCopy
            .DisplaySetting = Me.DisplaySetting.Copy
            .Line1 = Me.Line1.Copy
            .Line2 = Me.Line2.Copy
            .Line3 = Me.Line3.Copy
            .Line4 = Me.Line4.Copy
        End With
        Copy = ObjCopy
    End Function

    Public Overloads Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean
        With objInfo
            If Me.DisplaySetting.Equals(.DisplaySetting) = False Then
                Return False
            End If
            If Me.Line1.Equals(.Line1) = False Then
                Return False
            End If
            If Me.Line2.Equals(.Line2) = False Then
                Return False
            End If
            If Me.Line3.Equals(.Line3) = False Then
                Return False
            End If
            If Me.Line4.Equals(.Line4) = False Then
                Return False
            End If
        End With
        Return True
    End Function
End Class
End Namespace
