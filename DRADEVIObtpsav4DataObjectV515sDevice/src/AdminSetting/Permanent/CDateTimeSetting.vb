Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' Permanent - Click Date/Time button in Machine Menu.
''' </summary>
Public Class CDateTimeSetting

#Region "Members"
    ''' <summary>
    ''' Both parts are created up front so Copy, Equals and Update can call into them on a new
    ''' instance.
    ''' </summary>
    Private myComDateTime As New CCommonTime
    Private mySummerTime As New CSummerTime
#End Region

    ''' <summary>
    ''' Common time object.
    ''' </summary>
    Public Property ComDateTime() As CCommonTime
        Get
            Return myComDateTime
        End Get
        Set(ByVal Value As CCommonTime)
            myComDateTime = Value
        End Set
    End Property

    ''' <summary>
    ''' Summer Time.
    ''' </summary>
    Public Property SummerTime() As CSummerTime
        Get
            Return mySummerTime
        End Get
        Set(ByVal Value As CSummerTime)
            mySummerTime = Value
        End Set
    End Property

    ''' <summary>
    ''' Copy this instance of [CDateTimeSetting].
    ''' </summary>
    ''' <returns>CDateTimeSetting</returns>
    Public Function Copy() As CDateTimeSetting
        Dim objCopy As New CDateTimeSetting
        With objCopy
            ' Each part goes through its own Copy instead of being shared by reference with this
            ' instance.
            .ComDateTime = ComDateTime.Copy()
            .SummerTime = SummerTime.Copy()
        End With

        Return objCopy
    End Function

    ''' <summary>
    ''' Compare the current [CDateTimeSetting] with another [CDateTimeSetting].
    ''' </summary>
    ''' <returns>Boolean</returns>
    Public Overloads Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean

        With objInfo
            ' Both parts must match. The comparison stops at the first one that differs.
            If Not (Me.ComDateTime.Equals(.ComDateTime)) Then
                Return False
            End If

            If Not (Me.SummerTime.Equals(.SummerTime)) Then
                Return False
            End If
        End With

        Return True

    End Function

#Region "Pubic Method"
    ''' <summary>
    ''' Call this function to replace the time value.
    ''' </summary>
    Public Sub Update(ByVal _DateTime As Date)

        ' Changes this instance in place. Values are written without zero padding: month 3, hour 9
        ' and minute 7 become "3", "9" and "7", not "03". Seconds are not written, and any other
        ' ComDateTime fields keep their values.
        Me.ComDateTime.Year = _DateTime.Year.ToString
        Me.ComDateTime.Month = _DateTime.Month.ToString
        Me.ComDateTime.Day = _DateTime.Day.ToString
        Me.ComDateTime.Hour = _DateTime.Hour.ToString
        Me.ComDateTime.Minute = _DateTime.Minute.ToString

    End Sub
#End Region

End Class
End Namespace
