' Holds one weekly timer entry, a day-of-week string plus an on time and an off time, as an
' XML-serializable object. The constructor fills every field, so a new instance can be copied or
' compared at once. Copy builds a new instance and takes each time through its own Copy, and
' Equals checks the three fields in order.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CLearningTimer
        Private myWeek As String
        Private myOnTime As Common.CCommonTimeAccessValue
        Private myOffTime As Common.CCommonTimeAccessValue

        ''' <summary>
        ''' Three-letter day codes for Week; nothing in this class checks that Week holds one of
        ''' them.
        ''' </summary>
        Public Const Week_Monday As String = "Mon"
        Public Const Week_Tuesday As String = "Tue"
        Public Const Week_Wednesday As String = "Wed"
        Public Const Week_Thursday As String = "Thu"
        Public Const Week_Friday As String = "Fri"
        Public Const Week_Saturday As String = "Sat"
        Public Const Week_Sunday As String = "Sun"


        ''' <summary>
        ''' 曜日
        ''' </summary>
        Public Property Week() As String
            Get
                Return myWeek
            End Get
            Set(ByVal value As String)
                myWeek = value
            End Set
        End Property

        ''' <summary>
        ''' ON時間
        ''' </summary>
        Public Property OnTime() As Common.CCommonTimeAccessValue
            Get
                Return myOnTime
            End Get
            Set(ByVal value As Common.CCommonTimeAccessValue)
                myOnTime = value
            End Set
        End Property

        ''' <summary>
        ''' OFF時間
        ''' </summary>
        Public Property OffTime() As Common.CCommonTimeAccessValue
            Get
                Return myOffTime
            End Get
            Set(ByVal value As Common.CCommonTimeAccessValue)
                myOffTime = value
            End Set
        End Property

        Public Sub New()
            myWeek = ""
            myOnTime = New Common.CCommonTimeAccessValue
            myOffTime = New Common.CCommonTimeAccessValue
        End Sub

        Public Function Copy() As CLearningTimer
            Dim objCopyDest As New CLearningTimer

            With objCopyDest
                .Week = Me.Week
                ' Takes each time through its own Copy rather than sharing this instance's
                ' reference.
                .OnTime = Me.OnTime.Copy
                .OffTime = Me.OffTime.Copy
            End With

            Return objCopyDest
        End Function

        ''' <summary>
        ''' Overloads rather than overrides Object.Equals, so collections that search with
        ''' Object.Equals still match only the same instance. objInfo must not be Nothing, since
        ''' .Week is read from it without a check. String.Equals is ordinal and case-sensitive, so
        ''' "Mon" and "mon" differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLearningTimer) As Boolean
            With objInfo
                If Me.Week.Equals(.Week) = False Then Return False
                If Me.OnTime.Equals(.OnTime) = False Then Return False
                If Me.OffTime.Equals(.OffTime) = False Then Return False
            End With

            Return True
        End Function

    End Class

End Namespace
