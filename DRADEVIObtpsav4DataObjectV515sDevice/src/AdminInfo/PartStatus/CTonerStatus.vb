' Describes one toner as five strings: color, presence, status, a temporary-rescue value and a
' level given as text. The constructor sets each field to empty, Copy builds a separate instance
' with the same values, and Equals compares field by field. CTonerStatusList calls Copy and Equals
' on each element to copy and compare whole lists.
Option Strict Off
Option Explicit On
Imports System
Imports System.Xml.Serialization
Imports System.Collections

Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' Device.AdminInfo.PartStatus.CTonerStatus
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminInfo.PartStatus")> _
    Public Class CTonerStatus
        Inherits Object

        Private myColor As String
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property

        Private myExist As String
        Public Property Exist() As String
            Get
                Return myExist
            End Get
            Set(ByVal Value As String)
                myExist = Value
            End Set
        End Property

        Private myStatus As String
        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal Value As String)
                myStatus = Value
            End Set
        End Property

        Private myTemporaryRescue As String
        Public Property TemporaryRescue() As String
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                myTemporaryRescue = Value
            End Set
        End Property

        ''' <summary>
        ''' LevelPer is kept as text and never parsed here, so Equals treats "80" and "080" as
        ''' different levels.
        ''' </summary>
        Private myLevelPer As String
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal Value As String)
                myLevelPer = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The field declarations have no initialisers, so without these assignments every
            ' field would be Nothing and Equals would throw on a new instance.
            Me.myColor = ""
            Me.myExist = ""
            Me.myStatus = ""
            Me.myTemporaryRescue = ""
            Me.myLevelPer = ""
        End Sub

        ''' <summary>
        ''' 同じ値を格納した別インスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTonerStatus
            ' インスタンスを生成
            Dim aCloneObject As New CTonerStatus

            ' このインスタンス値をコピー
            With aCloneObject
                ' Sharing the string references still yields an independent copy because strings
                ' are immutable. CTonerStatusList.Copy calls this once per element.
                .Color = Me.Color
                .Exist = Me.Exist
                .Status = Me.Status
                .TemporaryRescue = Me.TemporaryRescue
                .LevelPer = Me.LevelPer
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
        Public Overloads Function Equals(ByVal objInfo As CTonerStatus) As Boolean

            ' objInfo must not be Nothing. The comparison is exact and case-sensitive, runs in
            ' declaration order, and stops at the first field that differs. Because this is an
            ' Overloads, Object.Equals(Object), which collections use, stays as reference
            ' equality.
            With objInfo
                ' インスタンスの内容を比較して返す
                If Not Me.Color.Equals(.Color) Then
                    Return False
                End If
                If Not Me.Exist.Equals(.Exist) Then
                    Return False
                End If
                If Not Me.Status.Equals(.Status) Then
                    Return False
                End If
                If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then
                    Return False
                End If
                If Not Me.LevelPer.Equals(.LevelPer) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

End Namespace
