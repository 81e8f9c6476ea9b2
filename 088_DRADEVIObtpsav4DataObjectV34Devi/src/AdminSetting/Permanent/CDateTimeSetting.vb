' Keeps the permanent date and time setting as a time object plus a summer time parameter object.
' Copy and Equals handle both members through their own Copy and Equals methods. Update overwrites
' the time object's date, hour and minute fields in place from a DateTime value.
Namespace AdminSetting.Permanent
    Public Class CDateTimeSetting

#Region "#Private Field Area"

        Private myComDateTime As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CCommonTime
        Private mySummerTime As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSummerTime

#End Region

#Region "#Property Area"

        Public Property ComDateTime() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CCommonTime
            Get
                Return myComDateTime
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CCommonTime)
                myComDateTime = Value
            End Set
        End Property

        Public Property SummerTime() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSummerTime
            Get
                Return mySummerTime
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSummerTime)
                mySummerTime = Value
            End Set
        End Property

#End Region

#Region "#Function Area"

        Public Function Copy() As CDateTimeSetting
            Dim objTarget As New CDateTimeSetting()
            With objTarget
                .ComDateTime = Me.ComDateTime.Copy()
                .SummerTime = Me.SummerTime.Copy()

            End With
            Return objTarget
        End Function

        Public Overloads Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean

            With objInfo
                If Not (Me.ComDateTime.Equals(.ComDateTime)) Then
                    Return False
                End If
                If Not (Me.SummerTime.Equals(.SummerTime)) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' Writes each component as its plain integer text, with no zero padding: a DateTime with
        ''' month 3, day 5, hour 9 and minute 7 sets Month "3", Day "5", Hour "9" and Minute "7".
        ''' Seconds and SummerTime are left as they were. The change goes into the existing
        ''' ComDateTime object, so anything else holding that reference sees it too.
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
