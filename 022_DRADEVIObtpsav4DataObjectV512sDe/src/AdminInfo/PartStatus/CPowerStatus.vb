' Holds the Sleep and LowPower strings of a power status for XML serialization, plus a value copy
' and a content comparison. The fields have no initializers, so the constructor sets them to empty
' strings. That lets Equals call Me.Sleep.Equals and Me.LowPower.Equals on a freshly built object
' without meeting Nothing. Copy and Equals both cover exactly these two properties.
Option Strict Off
Option Explicit On
Imports System
Imports System.Xml.Serialization
Imports System.Collections

Namespace AdminInfo.Status

    ''' <summary>
    ''' Device.AdminInfo.PowerStatusの型定義
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV512s.Device.AdminInfo.Status")> _
    Public Class CPowerStatus
        Inherits Object

        ' スリープ状態
        Dim mySleep As String
        ''' <summary>
        ''' スリープ状態を設定または取得します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Sleep() As String
            Get
                Return mySleep
            End Get
            Set(ByVal Value As String)
                mySleep = Value
            End Set
        End Property


        ' 低電力状態
        Dim myLowPower As String
        ''' <summary>
        ''' 低電力状態を設定または取得します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LowPower() As String
            Get
                Return myLowPower
            End Get
            Set(ByVal Value As String)
                myLowPower = Value
            End Set
        End Property


        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Without these assignments both fields would start as Nothing, and Equals on a new
            ' instance would throw.
            Me.mySleep = ""
            Me.myLowPower = ""
        End Sub

        ''' <summary>
        ''' 同じ値を格納した別インスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPowerStatus
            ' インスタンスを生成
            Dim aCloneObject As New CPowerStatus

            ' このインスタンス値をコピー
            With aCloneObject
                ' Assigning through the properties gives the clone the same values; strings are
                ' immutable, so nothing is shared that could change.
                .Sleep = Me.Sleep
                .LowPower = Me.LowPower
            End With

            ' 値がコピーされたインスタンスを返す
            Return aCloneObject
        End Function

        ''' <summary>
        ''' オブジェクトの内容が同一かを判定します。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPowerStatus) As Boolean

            ' objInfo must not be Nothing, but its Sleep or LowPower may be, in which case
            ' String.Equals returns False. Comparison is ordinal, so "On" and "on" count as
            ' different.
            With objInfo
                ' インスタンスの内容を比較して返す
                If Not Me.Sleep.Equals(.Sleep) Then
                    Return False
                End If
                If Not Me.LowPower.Equals(.LowPower) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

End Namespace
