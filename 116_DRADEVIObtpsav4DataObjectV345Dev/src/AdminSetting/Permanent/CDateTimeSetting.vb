Imports System
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common

Namespace AdminSetting.Permanent
    ''' <summary>Date/Time Setting Permanent</summary>
    Public Class CDateTimeSetting
        ''' <summary>Date/Time</summary>
        Private myComDateTime As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CCommonTime
        ''' <summary>Summer Time Setting</summary>
        Private mySummerTime As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CSummerTime

        ''' <summary>
        '''Set/get Date/Time Setting
        ''' </summary>
        ''' <value>Date/Time Setting</value>
        ''' <returns>Date/Time Setting</returns>
        Public Property ComDateTime() As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CCommonTime
            Get
                Return myComDateTime
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CCommonTime)
                Me.myComDateTime = Value
            End Set
        End Property
        ''' <summary>
        '''Set/get Summer Time Setting
        ''' </summary>
        ''' <value>Summer Time Setting</value>
        ''' <returns>Summer Time Setting</returns>
        Public Property SummerTime() As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CSummerTime
            Get
                Return mySummerTime
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CSummerTime)
                Me.mySummerTime = Value
            End Set
        End Property
        ''' <summary>
        '''Copy this instance and generates a new instance of the same class.
        ''' </summary>
        ''' <returns>class instance</returns>
        Public Function Copy() As CDateTimeSetting
            Dim tmpCDateTimeSetting As New CDateTimeSetting
            With tmpCDateTimeSetting
                ' Both nested settings go through their own Copy so the result does not share them
                ' with this instance.
                .ComDateTime = Me.ComDateTime.Copy()
                .SummerTime = Me.SummerTime.Copy()
            End With
            Return tmpCDateTimeSetting
        End Function
        ''' <summary>
        '''Compare the information of the specified class 
        '''whether those are same or not. 
        ''' </summary>
        ''' <param name="objInfo">class instance</param>
        ''' <returns>True:equal False:not equal</returns>
        Public Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
            ' objInfo must not be Nothing, or reading its members throws.
            With objInfo
                If Me.ComDateTime.Equals(.ComDateTime) = False Then Return False
                If Me.SummerTime.Equals(.SummerTime) = False Then Return False
            End With
            Return True
        End Function
        ''' <summary>
        '''Update date/time
        ''' </summary>
        ''' <param name="_DateTime">date/time system</param>
        Public Sub Update(ByVal _DateTime As DateTime)
            ' Numbers are written without zero padding. Month 3 becomes "3" and minute 5 becomes
            ' "5", not "05".
            Me.ComDateTime.Year = _DateTime.Year.ToString
            Me.ComDateTime.Month = _DateTime.Month.ToString
            Me.ComDateTime.Day = _DateTime.Day.ToString
            Me.ComDateTime.Hour = _DateTime.Hour.ToString
            ' Seconds are dropped, and SummerTime is not touched. The values go into the existing
            ' ComDateTime object, so anyone holding that reference sees them change.
            Me.ComDateTime.Minute = _DateTime.Minute.ToString
        End Sub
    End Class
End Namespace
