' Stores the start date of a consumable as separate year, month and day strings, each starting
' empty and never parsed or checked here. It has the same shape as CEndForecast but is a distinct
' type, so one cannot be assigned where the other is expected. Copy and Equals serve CConsumable
' when it copies or compares its StartDate.
Option Strict On
Imports System.Xml.Serialization
Namespace AdminInfo.Comsumable


    ''' <summary>
    ''' 消耗品LEVEL情報定義
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2017/08/19 DataObjectV64s new 
    ''' </history>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.AdminInfo.Comsumable")> _
    Public Class CStartDate

        Private myYear As String = ""
        Public Property Year As String
            Get
                Return Me.myYear
            End Get
            Set(ByVal value As String)
                Me.myYear = value
            End Set
        End Property

        Private myMonth As String = ""
        Public Property Month As String
            Get
                Return Me.myMonth
            End Get
            Set(ByVal value As String)
                Me.myMonth = value
            End Set
        End Property

        Private myDay As String = ""
        Public Property Day As String
            Get
                Return Me.myDay
            End Get
            Set(ByVal value As String)
                Me.myDay = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Function Copy() As CStartDate
            ' Strings are immutable, so copying the three values is enough to make the new
            ' instance independent of this one.
            Dim wNewInstance As New CStartDate()
            With wNewInstance
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With
            Return wNewInstance
        End Function

        ''' <summary>
        ''' 同一判定
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Overloads Function Equals(ByVal objInfo As CStartDate) As Boolean
            With objInfo
                ' The argument must be an instance, and this instance's parts must not be Nothing,
                ' because Equals is called on them; a Nothing part on the argument side just
                ' yields False. Comparison is ordinal, so a Day of 7 and a Day of 07 are not
                ' equal.
                If Me.Year.Equals(.Year) = False Then
                    Return False
                End If
                If Me.Month.Equals(.Month) = False Then
                    Return False
                End If
                If Me.Day.Equals(.Day) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
