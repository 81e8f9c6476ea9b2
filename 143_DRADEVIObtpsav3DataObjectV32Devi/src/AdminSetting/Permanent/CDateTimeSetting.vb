' Holds a date-time setting as two parts, a common time and a summer-time setting, for XML
' serialization. Copy builds a new instance from each part's own Copy, and Equals compares the two
' parts in turn. Update writes the year, month, day, hour and minute of a DateTime into the
' common-time part and leaves the summer-time part as it is.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common

Namespace AdminSetting.Permanent

    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> Public Class CDateTimeSetting

#Region "Private Fields"

        ' Private Fields
        Private myComDateTime As New CCommonTime
        Private mySummerTime As New CSummerTime

#End Region

#Region "Properties"

        ' Properties
        Public Property ComDateTime() As CCommonTime
            Get
                Return myComDateTime
            End Get
            Set(ByVal Value As CCommonTime)
                myComDateTime = Value
            End Set
        End Property

        Public Property SummerTime() As CSummerTime
            Get
                Return mySummerTime
            End Get
            Set(ByVal Value As CSummerTime)
                mySummerTime = Value
            End Set
        End Property

#End Region

#Region "Functions and Subroutines"

        ' Functions and Subroutines

        Public Function Copy() As CDateTimeSetting
            Dim objInfo As New CDateTimeSetting
            With objInfo
                .ComDateTime = Me.ComDateTime.Copy
                .SummerTime = Me.SummerTime.Copy
            End With

            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
            With objInfo
                ' objInfo must not be Nothing, or the first member access inside With throws
                ' NullReferenceException. The check returns False at the first part that differs.
                If Not Me.ComDateTime.Equals(.ComDateTime) Then Return False
                If Not Me.SummerTime.Equals(.SummerTime) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' Each value goes through ToString with no format, so no leading zeros are added: hour 9
        ''' and minute 7 become "9" and "7". Hour comes from DateTime.Hour, which runs from 0 to 23.
        ''' Seconds are dropped and SummerTime is not touched.
        ''' </summary>
        Public Sub Update(ByVal _DateTime As DateTime)
            Me.ComDateTime.Year = _DateTime.Year.ToString
            Me.ComDateTime.Month = _DateTime.Month.ToString
            Me.ComDateTime.Day = _DateTime.Day.ToString
            Me.ComDateTime.Hour = _DateTime.Hour.ToString
            Me.ComDateTime.Minute = _DateTime.Minute.ToString

        End Sub

#End Region

    End Class

End Namespace
