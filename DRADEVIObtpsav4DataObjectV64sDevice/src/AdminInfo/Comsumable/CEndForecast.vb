' Stores the forecast end date of a consumable as three separate strings for year, month and day,
' each empty until set. No date parsing or validation is done, so any text is accepted and later
' compared as text. CConsumable uses Copy and Equals to copy and compare its EndForecast.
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
    Public Class CEndForecast

        ''' <summary>
        ''' With the empty default, an unset forecast compares equal to another unset forecast but
        ''' not to one whose year has been filled in.
        ''' </summary>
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
        Public Function Copy() As CEndForecast
            Dim wNewInstance As New CEndForecast()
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
        Public Overloads Function Equals(ByVal objInfo As CEndForecast) As Boolean
            With objInfo
                ' Each part is compared as an exact string, and checking stops at the first
                ' difference. For example, Month values 3 and 03 name the same month but differ as
                ' text, so Equals returns False at the Month check.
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
