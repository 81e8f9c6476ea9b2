' Holds the device date and time as a CCommonTime plus a summer-time setting, both created at
' construction. Copy and Equals handle the two members through their own Copy and Equals. Update
' overwrites the date and time fields of the existing CCommonTime from a System.DateTime.
Namespace AdminSetting.Permanent

    Public Class CDateTimeSetting
#Region "  >>> Field  "

        Private myComDateTime As New Common.CCommonTime
        Private mySummerTime As New Parameter.CSummerTime

#End Region

#Region "  >>> Propaty  "

        Public Property ComDateTime() As Common.CCommonTime
            Get
                Return Me.myComDateTime
            End Get
            Set(ByVal Value As Common.CCommonTime)
                Me.myComDateTime = Value
            End Set
        End Property

        Public Property SummerTime() As Parameter.CSummerTime
            Get
                Return Me.mySummerTime
            End Get
            Set(ByVal Value As Parameter.CSummerTime)
                Me.mySummerTime = Value
            End Set
        End Property


#End Region

#Region "  >>> Method  "

        Public Function Copy() As CDateTimeSetting
            Dim packClone As New CDateTimeSetting

            With packClone
                .ComDateTime = Me.ComDateTime.Copy
                .SummerTime = Me.SummerTime.Copy
            End With

            Return packClone

        End Function

        Public Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
            Dim CommoninfoDest As CDateTimeSetting = objInfo

            If Me.ComDateTime.Equals(CommoninfoDest.ComDateTime) = False Then Return False
            If Me.SummerTime.Equals(CommoninfoDest.SummerTime) = False Then Return False

            Return True

        End Function
        ''' <summary>
        ''' Update value
        ''' </summary>
        ''' <param name="_DateTime"></param>
        ''' <remarks></remarks>
        Public Sub Update(ByVal _DateTime As System.DateTime)
            ' Writes into the existing ComDateTime object rather than replacing it, so anything
            ' holding that object sees the change. The values are unpadded decimal strings: month
            ' 3 becomes "3" and minute 7 becomes "7", not "07". Seconds and SummerTime are left as
            ' they were.
            ComDateTime.Year = _DateTime.Year.ToString
            ComDateTime.Month = _DateTime.Month.ToString
            ComDateTime.Day = _DateTime.Day.ToString
            ComDateTime.Hour = _DateTime.Hour.ToString
            ComDateTime.Minute = _DateTime.Minute.ToString
        End Sub
#End Region

    End Class
End Namespace
