' Holds a device's mode and lock flags as six free-form strings, all starting empty, in a shape
' XmlSerializer can write and read under the XmlType namespace. Nothing here interprets the
' values. Copy builds an independent instance through the setters, and Equals compares the six
' fields in declaration order.
Imports System.Xml.Serialization

Namespace AdminInfo.Status
    ''' <summary>
    ''' 装置システムステータス情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Status")> _
    Public Class CSystemStatus
        'サービスモード
        Private myServiceMode As String = ""
        ''' <summary>
        ''' Any string is accepted; no set of allowed values is enforced here.
        ''' </summary>
        Public Property ServiceMode() As String
            Set(ByVal Value As String)
                myServiceMode = Value
            End Set
            Get
                Return myServiceMode
            End Get
        End Property
        '管理者モード
        Private myAdminMode As String = ""
        Public Property AdminMode() As String
            Set(ByVal Value As String)
                myAdminMode = Value
            End Set
            Get
                Return myAdminMode
            End Get
        End Property
        'デバイスロック
        Private myDeviceLock As String = ""
        Public Property DeviceLock() As String
            Set(ByVal Value As String)
                myDeviceLock = Value
            End Set
            Get
                Return myDeviceLock
            End Get
        End Property
        '外部キー承認
        Private myTwainLock As String = ""
        ''' <summary>
        ''' The property name TwainLock, not the comment, sets the element name XmlSerializer writes
        ''' by default, so renaming it changes the serialized form.
        ''' </summary>
        Public Property TwainLock() As String
            Set(ByVal Value As String)
                myTwainLock = Value
            End Set
            Get
                Return myTwainLock
            End Get
        End Property
        'プログラム更新中
        Private myProgramUpdate As String = ""
        Public Property ProgramUpdate() As String
            Set(ByVal Value As String)
                myProgramUpdate = Value
            End Set
            Get
                Return myProgramUpdate
            End Get
        End Property
        '装置割り込み
        Private myInterrupt As String = ""
        Public Property Interrupt() As String
            Set(ByVal Value As String)
                myInterrupt = Value
            End Set
            Get
                Return myInterrupt
            End Get
        End Property

        'コンストラクタ
        Public Sub New()
        End Sub

        'コピーメソッド
        Public Function Copy() As CSystemStatus

            ' Every property is copied here. A field added to the class must also be added here
            ' and in Equals, or copies and comparisons will ignore it.
            Dim objNew As New CSystemStatus()
            With objNew
                .ServiceMode = ServiceMode
                .AdminMode = AdminMode
                .DeviceLock = DeviceLock
                .TwainLock = TwainLock
                .ProgramUpdate = ProgramUpdate
                .Interrupt = Interrupt
            End With
            Return objNew

        End Function

        '等価比較メソッド
        Public Function Equals(ByVal objInfo As CSystemStatus) As Boolean

            ' objInfo must not be Nothing. Comparison is ordinal and case-sensitive and stops at
            ' the first field that differs. A field set to Nothing on this side throws
            ' NullReferenceException, while Nothing on the other side just gives False. Being an
            ' overload with a typed parameter, it is not what Object.Equals or collection lookups
            ' call.
            With objInfo
                If Not ServiceMode.Equals(.ServiceMode) Then
                    Return False
                ElseIf Not AdminMode.Equals(.AdminMode) Then
                    Return False
                ElseIf Not DeviceLock.Equals(.DeviceLock) Then
                    Return False
                ElseIf Not TwainLock.Equals(.TwainLock) Then
                    Return False
                ElseIf Not ProgramUpdate.Equals(.ProgramUpdate) Then
                    Return False
                ElseIf Not Interrupt.Equals(.Interrupt) Then
                    Return False
                Else
                    ' Reached only when all six strings match exactly.
                    Return True
                End If
            End With

        End Function

    End Class

End Namespace
