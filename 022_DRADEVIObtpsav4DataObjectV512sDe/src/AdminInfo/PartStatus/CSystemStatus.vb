' Holds five system status strings (ServiceMode, AdminMode, DeviceLock, TwainLock and
' ProgramUpdate) for XML serialization, with a value copy and a content comparison. The
' constructor gives each field an empty string, and Copy transfers all five through their
' properties. Equals compares the same five. A property added later therefore has to go into all
' three to keep copies equal to their source.
Option Strict Off
Option Explicit On
Imports System
Imports System.Xml.Serialization
Imports System.Collections

Namespace AdminInfo.Status

    ''' <summary>
    ''' Device.AdminInfo.SystemStatusの型定義
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV512s.Device.AdminInfo.Status")> _
    Public Class CSystemStatus
        Inherits Object

        Dim myServiceMode As String
        Public Property ServiceMode() As String
            Get
                Return myServiceMode
            End Get
            Set(ByVal Value As String)
                myServiceMode = Value
            End Set
        End Property


        Dim myAdminMode As String
        Public Property AdminMode() As String
            Get
                Return myAdminMode
            End Get
            Set(ByVal Value As String)
                myAdminMode = Value
            End Set
        End Property


        Dim myDeviceLock As String
        Public Property DeviceLock() As String
            Get
                Return myDeviceLock
            End Get
            Set(ByVal Value As String)
                myDeviceLock = Value
            End Set
        End Property


        Dim myTwainLock As String
        Public Property TwainLock() As String
            Get
                Return myTwainLock
            End Get
            Set(ByVal Value As String)
                myTwainLock = Value
            End Set
        End Property

        Dim myProgramUpdate As String
        Public Property ProgramUpdate() As String
            Get
                Return myProgramUpdate
            End Get
            Set(ByVal Value As String)
                myProgramUpdate = Value
            End Set
        End Property


        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Setting all five to empty strings is what lets Equals call their Equals methods on a
            ' new instance; a field left as Nothing would make that call throw.
            Me.myServiceMode = ""
            Me.myAdminMode = ""
            Me.myDeviceLock = ""
            Me.myTwainLock = ""
            Me.myProgramUpdate = ""
        End Sub

        ''' <summary>
        ''' 同じ値を格納した別インスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemStatus
            ' インスタンスを生成
            Dim aCloneObject As New CSystemStatus

            ' このインスタンス値をコピー
            With aCloneObject
                ' Each of the five values is assigned through its property; immutable strings mean
                ' the clone shares nothing that can change.
                .ServiceMode = Me.ServiceMode
                .AdminMode = Me.AdminMode
                .DeviceLock = Me.DeviceLock
                .TwainLock = Me.TwainLock
                .ProgramUpdate = Me.ProgramUpdate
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
        Public Overloads Function Equals(ByVal objInfo As CSystemStatus) As Boolean

            ' objInfo must not be Nothing. The five values are compared ordinally from ServiceMode
            ' to ProgramUpdate, and the first mismatch returns False, so two instances differing
            ' only in ProgramUpdate fail at the last check.
            With objInfo
                ' インスタンスの内容を比較して返す
                If Not Me.ServiceMode.Equals(.ServiceMode) Then
                    Return False
                End If
                If Not Me.AdminMode.Equals(.AdminMode) Then
                    Return False
                End If
                If Not Me.DeviceLock.Equals(.DeviceLock) Then
                    Return False
                End If
                If Not Me.TwainLock.Equals(.TwainLock) Then
                    Return False
                End If
                If Not Me.ProgramUpdate.Equals(.ProgramUpdate) Then
                    Return False
                End If
            End With

            ' Reached only when all five values matched.
            Return True
        End Function
    End Class

End Namespace
