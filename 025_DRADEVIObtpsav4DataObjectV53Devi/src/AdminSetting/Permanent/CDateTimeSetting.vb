' Groups a common date-time value and a summer-time setting, gives them copy and equality that
' delegate to both parts, and adds an Update method that loads the date-time part from a DateTime.
' Update writes into the existing ComDateTime object rather than replacing it, so that member must
' not be Nothing. SummerTime is left untouched by Update.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    Public Class CDateTimeSetting
        Private myComDateTime As New CCommonTime
        Private mySummerTime As New CSummerTime

        Public Property ComDateTime() As CCommonTime
            Get
                Return Me.myComDateTime
            End Get
            Set(ByVal value As CCommonTime)
                Me.myComDateTime = value
            End Set
        End Property
        Public Property SummerTime() As CSummerTime
            Get
                Return Me.mySummerTime
            End Get
            Set(ByVal value As CSummerTime)
                Me.mySummerTime = value
            End Set
        End Property
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDateTimeSetting
            Dim cls As New CDateTimeSetting
            With cls
                ' Each part is copied through its own Copy method, so the new object does not hold
                ' this object's member references.
                .ComDateTime = Me.ComDateTime.Copy()
                .SummerTime = Me.SummerTime.Copy()
            End With
            Return cls
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
            With objInfo
                ' SummerTime is compared only when the date-time parts already agree.
                If (Not Me.ComDateTime.Equals(.ComDateTime)) Then
                    Return False
                ElseIf (Not Me.SummerTime.Equals(.SummerTime)) Then
                    Return False
                End If
            End With

            Return True
        End Function

        Public Sub Update(ByVal _DateTime As DateTime)
            ' Each part is stored as an unpadded decimal string: month 3 becomes 3, not 03, and
            ' the hour is the 24-hour value, so a 9 PM time gives 21. Seconds and smaller parts of
            ' the DateTime are not carried over.
            Me.ComDateTime.Year = _DateTime.Year.ToString()
            Me.ComDateTime.Month = _DateTime.Month.ToString()
            Me.ComDateTime.Day = _DateTime.Day.ToString()
            Me.ComDateTime.Hour = _DateTime.Hour.ToString()
            Me.ComDateTime.Minute = _DateTime.Minute.ToString()
        End Sub
    End Class

End Namespace
