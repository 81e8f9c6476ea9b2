Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent
Imports System.Xml.Serialization

Namespace AdminSetting
Public Class CDeviceFaxSetting

#Region "Member variables"
    ''' <summary>
    ''' All five members start as new instances, so Copy and Equals can call into them without
    ''' Nothing checks. Assigning Nothing through a setter removes that guarantee.
    ''' </summary>
    Private myDisplaySetting As New CFaxDisplaySetting
    Private myLine1 As New CFaxLineSetting
    Private myLine2 As New CFaxLineSetting
    Private myLine3 As New CFaxLineSetting
    Private myLine4 As New CFaxLineSetting
#End Region

#Region "Properties"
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
#End Region

    ''' <summary>
    ''' Calls Copy on each of the five members in turn, so each one must be non-Nothing.
    ''' </summary>
    Public Function Copy() As CDeviceFaxSetting

        Dim objClone As New CDeviceFaxSetting

        With objClone
            .DisplaySetting = Me.DisplaySetting.Copy()
            .Line1 = Me.Line1.Copy()
            .Line2 = Me.Line2.Copy()
            .Line3 = Me.Line3.Copy()
            .Line4 = Me.Line4.Copy()
        End With

        Return objClone
    End Function

    ''' <summary>
    ''' objInfo and all five of its members must be non-Nothing. The first mismatching member, for
    ''' example Line2, ends the comparison before Line3 and Line4 are checked.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean
        Dim objTarget As CDeviceFaxSetting = objInfo

        If Me.DisplaySetting.Equals(objTarget.DisplaySetting) = False Then Return False
        If Me.Line1.Equals(objTarget.Line1) = False Then Return False
        If Me.Line2.Equals(objTarget.Line2) = False Then Return False
        If Me.Line3.Equals(objTarget.Line3) = False Then Return False
        If Me.Line4.Equals(objTarget.Line4) = False Then Return False

        Return True
    End Function
End Class
End Namespace
