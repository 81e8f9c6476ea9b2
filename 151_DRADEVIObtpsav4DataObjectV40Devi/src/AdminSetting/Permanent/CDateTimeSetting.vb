' Keeps the device clock value and a summer-time rule together, with Copy and Equals delegating to
' each nested object's own Copy and Equals. Update is the only method that writes into
' ComDateTime's parts, taking them from a .NET Date.
Namespace AdminSetting.Permanent
Public Class CDateTimeSetting
    Private myComDateTime As New Device.Common.CCommonTime
    Private mySummerTime As New Parameter.CSummerTime

    Public Property ComDateTime() As Device.Common.CCommonTime
        Get
            Return myComDateTime
        End Get
        Set(ByVal Value As Device.Common.CCommonTime)
            myComDateTime = Value
        End Set
    End Property
    Public Property SummerTime() As Parameter.CSummerTime
        Get
            Return mySummerTime
        End Get
        Set(ByVal Value As Parameter.CSummerTime)
            mySummerTime = Value
        End Set
    End Property

    Public Function Copy() As CDateTimeSetting
        Dim objCopy As New CDateTimeSetting

        With objCopy
            .ComDateTime = Me.ComDateTime.Copy
            .SummerTime = Me.SummerTime.Copy
        End With

        Return objCopy
    End Function

    Public Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
        With Me
            If Not .ComDateTime.Equals(objInfo.ComDateTime) Then
                Return False
            ElseIf Not .SummerTime.Equals(objInfo.SummerTime) Then
                Return False
            End If
        End With

        Return True
    End Function

    ''' <summary>
    ''' Writes the five parts as unpadded decimal strings through CStr, so month 3 becomes "3" and
    ''' minute 7 becomes "7", not "03" or "07". Seconds in the Date are dropped and SummerTime is
    ''' left as it is. The method changes the current ComDateTime object in place rather than
    ''' replacing it.
    ''' </summary>
    Public Sub Update(ByVal _DateTime As Date)
        With Me
            .ComDateTime.Year = CStr(_DateTime.Year)
            .ComDateTime.Month = CStr(_DateTime.Month)
            .ComDateTime.Day = CStr(_DateTime.Day)
            .ComDateTime.Hour = CStr(_DateTime.Hour)
            .ComDateTime.Minute = CStr(_DateTime.Minute)
        End With
    End Sub
End Class
End Namespace
