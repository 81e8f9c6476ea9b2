' Pairs a common date, time and zone object with a summer time setting, and lets callers overwrite
' the date and time from a DateTime. Copy and Equals work member by member through the nested
' objects' own Copy and Equals. Update writes into the existing ComDateTime instance in place.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 設置日期時間和時區，管理員可以更改管理設置或普通用戶設置
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent")> _
    Public Class CDateTimeSetting
        Private myComDateTime As Common.CCommonTime
        Private mySummerTime As Parameter.CSummerTime


        ''' <summary>
        ''' 日期、時間 時區
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ComDateTime() As Common.CCommonTime
            Get
                Return myComDateTime
            End Get
            Set(ByVal value As Common.CCommonTime)
                myComDateTime = value
            End Set
        End Property
        ''' <summary>
        ''' 夏季時間
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SummerTime() As Parameter.CSummerTime
            Get
                Return mySummerTime
            End Get
            Set(ByVal value As Parameter.CSummerTime)
                mySummerTime = value
            End Set
        End Property


        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            ' Both members start as new instances, so Copy, Equals and Update can call through
            ' them without null checks.
            myComDateTime = New Common.CCommonTime '日期、時間 時區
            mySummerTime = New Parameter.CSummerTime '夏季時間
        End Sub

        ''' <summary>
        ''' 複製物件
        ''' </summary>
        ''' <returns>回傳複製物件</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDateTimeSetting
            Dim objInfo As New CDateTimeSetting

            With objInfo
                ' These are copies rather than shared references, so a later Update on this object
                ' does not change the copy.
                .ComDateTime = Me.ComDateTime.Copy
                .SummerTime = Me.SummerTime.Copy
            End With

            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean

            With objInfo
                If Not Me.ComDateTime.Equals(.ComDateTime) Then
                    Return False
                End If
                If Not Me.SummerTime.Equals(.SummerTime) Then
                    Return False
                End If
            End With
            Return True

        End Function

        ''' <summary>
        ''' Only the year, month, day, hour and minute are written. SummerTime and any other part of
        ''' ComDateTime keep their values.
        ''' </summary>
        Public Sub Update(ByVal _DateTime As DateTime)
            ' Integer ToString gives no leading zeros, so a month of 3 is stored as "3" and a
            ' minute of 7 as "7". Any code expecting two-digit text must pad it itself.
            Me.ComDateTime.Year = _DateTime.Year.ToString
            Me.ComDateTime.Month = _DateTime.Month.ToString
            Me.ComDateTime.Day = _DateTime.Day.ToString
            Me.ComDateTime.Hour = _DateTime.Hour.ToString
            Me.ComDateTime.Minute = _DateTime.Minute.ToString
        End Sub
    End Class
End Namespace
