' Pairs a common date/time value with a summer-time setting. Copy and Equals hand off to the two
' children in order. Update overwrites the date and time parts of the CCommonTime being held,
' using a DateTime.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common

Namespace AdminSetting.Permanent

    Public Class CDateTimeSetting

        ' -----------------------------------------------------------------------------
        ' Variable Field
        ' -----------------------------------------------------------------------------
        Private myComDateTime As New CCommonTime
        Private mySummerTime As New Parameter.CSummerTime

        ' -----------------------------------------------------------------------------
        ' Property
        ' -----------------------------------------------------------------------------
        Public Property ComDateTime() As CCommonTime
            Get
                Return Me.myComDateTime
            End Get
            Set(ByVal value As CCommonTime)
                Me.myComDateTime = value
            End Set
        End Property

        Public Property SummerTime() As Parameter.CSummerTime
            Get
                Return Me.mySummerTime
            End Get
            Set(ByVal value As Parameter.CSummerTime)
                Me.mySummerTime = value
            End Set
        End Property

        ' -----------------------------------------------------------------------------
        ' Copy Method
        ' -----------------------------------------------------------------------------
        Public Function Copy() As CDateTimeSetting
            Dim objCDateTimeSetting As New CDateTimeSetting

            ' Each child is taken from its own Copy rather than assigned by reference.
            objCDateTimeSetting.ComDateTime = Me.ComDateTime.Copy
            objCDateTimeSetting.SummerTime = Me.SummerTime.Copy

            Return objCDateTimeSetting
        End Function

        ' -----------------------------------------------------------------------------
        ' Compare Method
        ' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
            ' This overload takes a CDateTimeSetting, and objInfo must not be Nothing. It stops at
            ' the first child that differs, checking date/time before summer time.
            With objInfo
                If Not Me.ComDateTime.Equals(.ComDateTime) Then Return False
                If Not Me.SummerTime.Equals(.SummerTime) Then Return False
            End With
            Return True
        End Function

        ' -----------------------------------------------------------------------------
        ' Update Method
        ' -----------------------------------------------------------------------------
        Public Sub Update(ByVal _DateTime As DateTime)
            ' Writes into the CCommonTime object already held, not into a new one, so anything
            ' else that references that object sees the change. Each part becomes its unpadded
            ' decimal text: month 3 gives "3" and minute 7 gives "7", not "03" or "07". Seconds
            ' are not carried over, and SummerTime is left as it is.
            ComDateTime.Year = _DateTime.Year.ToString
            ComDateTime.Month = _DateTime.Month.ToString
            ComDateTime.Day = _DateTime.Day.ToString
            ComDateTime.Hour = _DateTime.Hour.ToString
            ComDateTime.Minute = _DateTime.Minute.ToString
        End Sub

    End Class
End Namespace
