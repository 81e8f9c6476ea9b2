' Holds six system-wide status values as strings: service mode, admin mode, device lock, TWAIN
' lock, program update and interrupt. Copy makes an independent duplicate, and Equals compares all
' six. Both methods list the same six fields, so a new field must be added to each, or copies will
' drop it and comparisons will ignore it. Every field starts as an empty string, so a new instance
' can be compared straight away. The XmlType attribute fixes the XML namespace that
' System.Xml.Serialization uses for the type.
Namespace AdminInfo.Status

    ''' <summary>
    ''' システムステータスを管理するクラス
    ''' 機種依存データ：共通
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminInfo.Status")> _
    Public Class CSystemStatus

#Region "Field"
        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myServiceMode As String = ""

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myAdminMode As String = ""

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myDeviceLock As String = ""

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myTwainLock As String = ""

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myProgramUpdate As String = ""

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myInterrupt As String = ""
#End Region

#Region "Property"
        ''' <summary>
        ''' サービスモード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServiceMode() As String
            Get
                ' No checking is done on set, so any text, Nothing included, is kept; a Nothing
                ' field makes this instance's Equals throw.
                Return myServiceMode
            End Get
            Set(ByVal value As String)
                myServiceMode = value
            End Set
        End Property

        ''' <summary>
        ''' 管理者モード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AdminMode() As String
            Get
                Return myAdminMode
            End Get
            Set(ByVal value As String)
                myAdminMode = value
            End Set
        End Property

        ''' <summary>
        ''' デバイスロック
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceLock() As String
            Get
                ' Kept as text, so lock values compare equal only when they match character for
                ' character.
                Return myDeviceLock
            End Get
            Set(ByVal value As String)
                myDeviceLock = value
            End Set
        End Property

        ''' <summary>
        ''' TWAINロック
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TwainLock() As String
            Get
                Return myTwainLock
            End Get
            Set(ByVal value As String)
                myTwainLock = value
            End Set
        End Property

        ''' <summary>
        ''' プログラムアップデート
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProgramUpdate() As String
            Get
                Return myProgramUpdate
            End Get
            Set(ByVal value As String)
                myProgramUpdate = value
            End Set
        End Property

        ''' <summary>
        ''' 割り込み
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Interrupt() As String
            Get
                ' Interrupt is the last field compared in Equals, so it is examined only when the
                ' other five already match.
                Return myInterrupt
            End Get
            Set(ByVal value As String)
                myInterrupt = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemStatus
            ' All six fields are immutable strings, so assigning them gives a duplicate that
            ' shares nothing mutable with this one.
            Dim mySelf As New CSystemStatus
            With mySelf
                .ServiceMode = Me.ServiceMode
                .AdminMode = Me.AdminMode
                .DeviceLock = Me.DeviceLock
                .TwainLock = Me.TwainLock
                .ProgramUpdate = Me.ProgramUpdate
                .Interrupt = Me.Interrupt
            End With
            Return mySelf
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        ''' <param name="objInfo">設定情報インスタンス</param>
        ''' <returns>True:一致 False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSystemStatus) As Boolean
            ' Compares the six fields in declaration order with ordinal, case-sensitive
            ' String.Equals and returns False at the first mismatch. If only Interrupt differs,
            ' all six checks run before False comes back. A Nothing argument is not guarded and
            ' throws.
            With objInfo
                If Me.ServiceMode.Equals(.ServiceMode) = False Then
                    Return False
                End If
                If Me.AdminMode.Equals(.AdminMode) = False Then
                    Return False
                End If
                If Me.DeviceLock.Equals(.DeviceLock) = False Then
                    Return False
                End If
                If Me.TwainLock.Equals(.TwainLock) = False Then
                    Return False
                End If
                If Me.ProgramUpdate.Equals(.ProgramUpdate) = False Then
                    Return False
                End If
                If Me.Interrupt.Equals(.Interrupt) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
