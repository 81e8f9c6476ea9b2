' Keeps a date-and-time setting as two owned parts, a common time and a summer time, and the
' constructor creates both. Copy fills a fresh instance from each part's own Copy. Equals compares
' the parts in order and stops at the first difference. Update writes the fields of a Date into
' the common time part as text. XmlSerializer, which the XmlType attribute targets, needs the
' public parameterless constructor.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace AdminSetting.Permanent

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent")> _
Public Class CDateTimeSetting
    Private myComDateTime As CCommonTime
    Private mySummerTime As CSummerTime

    Public Property ComDateTime() As CCommonTime
        Get
            Return myComDateTime
        End Get
        Set(ByVal value As CCommonTime)
            myComDateTime = value
        End Set
    End Property

    Public Property SummerTime() As CSummerTime
        Get
            Return mySummerTime
        End Get
        Set(ByVal value As CSummerTime)
            mySummerTime = value
        End Set
    End Property

    ' -------------------------------------------------------------------------
    ' <summary>
    ' 計時日時設定を生成する
    ' </summary>
    ' -------------------------------------------------------------------------
    Public Sub New()
        ' Both parts start non-Nothing, so Copy, Equals and Update can call members on them
        ' without checks. When a serializer builds the object through this constructor, any
        ' element missing from the input keeps this default.
        Me.myComDateTime = New CCommonTime
        Me.mySummerTime = New CSummerTime

    End Sub
    ' -------------------------------------------------------------------------
    ' <summary>
    ' コピーを生成する
    ' </summary>
    ' <returns>コピーデータ</returns>
    ' -------------------------------------------------------------------------
    Public Function Copy() As CDateTimeSetting

        ' New runs the constructor, so the copy briefly holds its own default parts; the two
        ' assignments below then replace them with the results of each part's Copy.
        Dim instance As New CDateTimeSetting

        With instance
            .ComDateTime = Me.ComDateTime.Copy
            .SummerTime = Me.SummerTime.Copy
        End With

        Return instance
    End Function

    ' -------------------------------------------------------------------------
    ' <summary>
    ' 指定されたデータと等しいのかを返す
    ' </summary>
    ' <param name="objInfo">比較対象</param>
    ' <returns>True：等しい、False：異なる</returns>
    ' -------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
        ' objInfo must not be Nothing. Because this is an Overloads and not an override,
        ' Object.Equals stays in place, and a call through an Object reference still tests
        ' reference identity.
        With objInfo
            If Me.ComDateTime.Equals(.ComDateTime) = False Then Return False
            If Me.SummerTime.Equals(.SummerTime) = False Then Return False
        End With
        Return True

    End Function

    ' -------------------------------------------------------------------------
    ' <summary>
    ' 設定日時を更新する
    ' </summary>
    ' -------------------------------------------------------------------------
    Public Sub Update(ByVal _DateTime As Date)
        ' Values are unpadded integer text, so month 3 gives "3" and minute 7 gives "7". Seconds
        ' are not written, and SummerTime is left as it was.
        Me.ComDateTime.Year = _DateTime.Year.ToString
        Me.ComDateTime.Month = _DateTime.Month.ToString
        Me.ComDateTime.Day = _DateTime.Day.ToString
        Me.ComDateTime.Hour = _DateTime.Hour.ToString
        Me.ComDateTime.Minute = _DateTime.Minute.ToString
    End Sub

End Class
End Namespace
