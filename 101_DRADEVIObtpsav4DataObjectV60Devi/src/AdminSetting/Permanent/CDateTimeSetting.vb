' Groups a clock value and a summer-time setting into one object, holding a CCommonTime and a
' CSummerTime that are created with each instance, so both are present unless a setter assigns
' Nothing. Copy builds a new instance from what each part's own Copy returns, Equals compares the
' two parts in order, and Update loads the clock part from a Date.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    Public Class CDateTimeSetting

        Private myComDateTime As New CCommonTime
        Public Property ComDateTime() As CCommonTime
            Get
                Return Me.myComDateTime
            End Get
            Set(ByVal Value As CCommonTime)
                Me.myComDateTime = Value
            End Set
        End Property

        Private mySummerTime As New CSummerTime
        Public Property SummerTime() As CSummerTime
            Get
                Return Me.mySummerTime
            End Get
            Set(ByVal Value As CSummerTime)
                Me.mySummerTime = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CDateTimeSetting
            Dim getCls As New CDateTimeSetting
            With getCls
                .ComDateTime = Me.ComDateTime.Copy
                .SummerTime = Me.SummerTime.Copy
            End With
            Return getCls
        End Function

        ''' <summary>
        ''' Returns False at the first part that differs; a Nothing argument raises
        ''' NullReferenceException, and calls made through an Object-typed reference reach
        ''' Object.Equals instead of this overload.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean

            With objInfo
                If Me.ComDateTime.Equals(.ComDateTime) = False Then
                    Return False
                End If

                If Me.SummerTime.Equals(.SummerTime) = False Then
                    Return False
                End If

                Return True
            End With
        End Function

        ''' <summary>
        ''' Each component is stored as an unpadded decimal string, so 9 March 2021 07:05 gives
        ''' Month "3", Hour "7" and Minute "5"; seconds and SummerTime are left untouched.
        ''' </summary>
        Public Sub Update(ByVal _DateTime As Date)

            ComDateTime.Year = _DateTime.Year.ToString
            ComDateTime.Month = _DateTime.Month.ToString
            ComDateTime.Day = _DateTime.Day.ToString
            ComDateTime.Hour = _DateTime.Hour.ToString
            ComDateTime.Minute = _DateTime.Minute.ToString

        End Sub

    End Class

End Namespace
