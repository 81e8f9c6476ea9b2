' Holds the device's permanent date-time setting as two nested objects, a common time and a
' summer-time setting, both created at construction. Copy and Equals delegate to the nested
' objects' own Copy and Equals, common time first. Update writes the date and time parts of a .NET
' DateTime into the common time object as strings and leaves the summer-time setting untouched.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
    Public Class CDateTimeSetting

        ''' <summary>
        ''' 一般的に表現される時間([CCommonTime])を返します
        ''' </summary>
        ''' <value>一般的に表現される時間([CCommonTime])</value>
        ''' <returns>一般的に表現される時間([CCommonTime])</returns>
        ''' <remarks></remarks>
        Private myComDateTime As New DataObjectV30B.Device.Common.CCommonTime
        Public Property ComDateTime() As Common.CCommonTime
            Get
                Return Me.myComDateTime
            End Get
            Set(ByVal value As Common.CCommonTime)
                Me.myComDateTime = value
            End Set
        End Property

        ''' <summary>
        ''' サマータイム([CSummerTime])を返します
        ''' </summary>
        ''' <value>サマータイム([CSummerTime])</value>
        ''' <returns>サマータイム([CSummerTime])</returns>
        ''' <remarks></remarks>
        Private mySummerTime As New Parameter.CSummerTime
        Public Property SummerTime() As Parameter.CSummerTime
            Get
                Return Me.mySummerTime
            End Get
            Set(ByVal value As Parameter.CSummerTime)
                Me.mySummerTime = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
        End Sub

        ''' <summary>
        ''' CDateTimeSetting情報をコピーします
        ''' </summary>
        ''' <returns>CDateTimeSetting</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDateTimeSetting

            Dim objInfo_new As New CDateTimeSetting

            With objInfo_new
                ' Both nested objects are read without a null check, so neither may have been set
                ' to Nothing.
                .ComDateTime = Me.ComDateTime.Copy
                .SummerTime = Me.SummerTime.Copy
            End With

            Return objInfo_new
        End Function

        ''' <summary>
        ''' CDateTimeSettingクラスの値を比較します
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean

            With objInfo
                ' When the common times already differ, SummerTime is never compared.
                If Me.ComDateTime.Equals(.ComDateTime) = False Then
                    Return False
                End If

                If Me.SummerTime.Equals(.SummerTime) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' 管理システムの時刻を設定する時に使用
        ''' 時刻を日付が分かる形で引数として呼ぶ
        ''' </summary>
        ''' <param name="_DateTime"></param>
        ''' <remarks></remarks>
        Public Sub Update(ByVal _DateTime As DateTime)
            ' Writes into the CCommonTime instance currently held rather than replacing it. Any
            ' other code holding that same reference sees the new values too.
            With Me.ComDateTime
                ' Each part goes through Integer.ToString with no padding: hour 9 and minute 7
                ' become "9" and "7", not "09" and "07". Seconds and milliseconds are dropped, and
                ' the DateTime's Kind (local or UTC) is not recorded or converted.
                .Year = _DateTime.Year.ToString
                .Month = _DateTime.Month.ToString
                .Day = _DateTime.Day.ToString
                .Hour = _DateTime.Hour.ToString
                .Minute = _DateTime.Minute.ToString
            End With
        End Sub
    End Class
End Namespace
