' Defines four XML-serializable status holders for power, printer, scanner and system state, each
' storing device-reported text in string fields that default to empty. Every class offers Copy,
' which builds a new instance property by property, and an Equals overload that compares each
' property ordinally and stops at the first difference. The printer and scanner classes also
' interpret their State text through a read-only StatusByEnum property, and their
' GetStatusDisplayString uses that mapping to decide whether Detail is appended. Option Compare
' Binary makes the Select Case text matching in those mappings exact and case-sensitive.
Option Strict On
Option Explicit On
Option Compare Binary

Imports System.Xml.Serialization

Namespace AdminInfo.Status


    ''' <summary>
    ''' Shares one XML namespace with the other status classes here. XmlSerializer writes only the
    ''' public read/write properties, so the three values round-trip as plain strings with no
    ''' validation of their content.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.AdminInfo.Status")> _
    Public Class CPowerStatus

#Region " フィールド "

        ''' <summary>副電源</summary>
        Private mySubPower As String = ""

        ''' <summary>節電</summary>
        Private mySleep As String = ""

        ''' <summary>省電力</summary>
        Private myLowPower As String = ""

#End Region

#Region " プロパティ "

        ''' <summary>
        ''' SubPower, Sleep and LowPower carry device text as given; this class neither parses nor
        ''' checks them.
        ''' </summary>
        Public Property SubPower() As String
            Get
                Return mySubPower
            End Get
            Set(ByVal Value As String)
                mySubPower = Value
            End Set
        End Property
        Public Property Sleep() As String
            Get
                Return mySleep
            End Get
            Set(ByVal Value As String)
                mySleep = Value
            End Set
        End Property
        Public Property LowPower() As String
            Get
                Return myLowPower
            End Get
            Set(ByVal Value As String)
                myLowPower = Value
            End Set
        End Property

#End Region

#Region " Method "

        ''' <summary>
        ''' Returns a separate object with the same three values; because strings are immutable,
        ''' copying the references is enough.
        ''' </summary>
        Public Function Copy() As CPowerStatus

            Dim ret As New CPowerStatus
            With ret
                .SubPower = Me.SubPower
                .Sleep = Me.Sleep
                .LowPower = Me.LowPower

            End With
            Return ret

        End Function

        ''' <summary>
        ''' Passing Nothing throws a NullReferenceException on the first access through the With
        ''' block, and a Nothing value on this instance does the same. A Nothing value on the
        ''' argument just gives False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPowerStatus) As Boolean

            With objInfo
                If Not Me.SubPower.Equals(.SubPower) Then Return False
                If Not Me.Sleep.Equals(.Sleep) Then Return False
                If Not Me.LowPower.Equals(.LowPower) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class


    ''' <summary>
    ''' デバイス状態クラス (印刷)
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.AdminInfo.Status")> _
    Public Class CPrinterStatus

#Region " フィールド "

        ''' <summary>状態分岐 (Ready[準備完了], Caution[警告], Attention[注意],NotReady[未準備], Error1[エラー１], Error2[エラー２], Fatal[障害])</summary>
        Private myState As String = ""

        ''' <summary>状態詳細</summary>
        Private myDetail As String = ""

        ''' <summary>エラーコード (4byte)</summary>
        Private myErrorCode As String = ""

        ''' <summary>記号 (「 」、「@」、「D」)</summary>
        Private myDescription As String = ""

#End Region

#Region " プロパティ "

        ''' <summary>
        ''' StatusByEnum and GetStatusDisplayString read the backing field on every call, so setting
        ''' State changes both results immediately; nothing is cached.
        ''' </summary>
        Public Property State() As String
            Get
                Return myState
            End Get
            Set(ByVal Value As String)
                myState = Value
            End Set
        End Property
        Public Property Detail() As String
            Get
                Return myDetail
            End Get
            Set(ByVal Value As String)
                myDetail = Value
            End Set
        End Property
        Public Property ErrorCode() As String
            Get
                Return myErrorCode
            End Get
            Set(ByVal Value As String)
                myErrorCode = Value
            End Set
        End Property
        Public Property Description() As String
            Get
                Return myDescription
            End Get
            Set(ByVal Value As String)
                myDescription = Value
            End Set
        End Property

#End Region

#Region " Method "

        ''' <summary>
        ''' Copies all four fields, including ErrorCode and Description, which neither StatusByEnum
        ''' nor the display string uses.
        ''' </summary>
        Public Function Copy() As CPrinterStatus

            Dim ret As New CPrinterStatus
            With ret
                .State = Me.State
                .Detail = Me.Detail
                .ErrorCode = Me.ErrorCode
                .Description = Me.Description

            End With

            Return ret

        End Function

        ''' <summary>
        ''' Compares the raw text rather than StatusByEnum, so "Busy" and "Idle" are unequal
        ''' although both map to Unknown.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrinterStatus) As Boolean

            With objInfo
                If Not Me.State.Equals(.State) Then Return False
                If Not Me.Detail.Equals(.Detail) Then Return False
                If Not Me.ErrorCode.Equals(.ErrorCode) Then Return False
                If Not Me.Description.Equals(.Description) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' Derived from State on each read and has no setter, so XmlSerializer skips it and only
        ''' State appears in the XML.
        ''' </summary>
        Public ReadOnly Property StatusByEnum() As EDevicePrinterStatus

            Get
                Dim tempStateString As String = myState

                ' A Nothing or empty State is caught before the Select Case and reported as
                ' Unknown, which is what a freshly created object yields.
                If myState Is Nothing OrElse myState.Equals("") Then
                    Return CPrinterStatus.EDevicePrinterStatus.Unknown
                End If

                ' Under Option Compare Binary each Case matches only the exact spelling. "Ready"
                ' gives Ready, but "ready", or "Ready " with a trailing space, falls to Case Else
                ' and gives Unknown.
                Select Case tempStateString
                    Case "Attention"
                        Return CPrinterStatus.EDevicePrinterStatus.Attention
                    Case "Caution"
                        Return CPrinterStatus.EDevicePrinterStatus.Caution
                    Case "Error1"
                        Return CPrinterStatus.EDevicePrinterStatus.Error1
                    Case "Error2"
                        Return CPrinterStatus.EDevicePrinterStatus.Error2
                    Case "Fatal"
                        Return CPrinterStatus.EDevicePrinterStatus.Fatal
                    Case "NotReady"
                        Return CPrinterStatus.EDevicePrinterStatus.NotReady
                    Case "Ready"
                        Return CPrinterStatus.EDevicePrinterStatus.Ready
                    Case Else
                        Return CPrinterStatus.EDevicePrinterStatus.Unknown
                End Select

            End Get

        End Property

        ''' <summary>
        ''' Unknown is the fallback for any unmatched text. An enum variable that was never assigned
        ''' holds 0, which is Attention, not Unknown.
        ''' </summary>
        Public Enum EDevicePrinterStatus
            Attention = 0
            Caution = 1
            Error1 = 2
            Error2 = 3
            Fatal = 4
            NotReady = 5
            Ready = 6
            Unknown = 7
        End Enum

        ''' <summary>
        ''' Ready shows State alone; any other result appends Detail in parentheses. For example,
        ''' State "Error1" with Detail "Jam" gives "Error1(Jam)", and a blank object gives "()"
        ''' since both strings are empty.
        ''' </summary>
        Public Function GetStatusDisplayString() As String

            If StatusByEnum = EDevicePrinterStatus.Ready Then
                Return State
            Else
                Return State + "(" + Detail + ")"
            End If

        End Function

#End Region

    End Class

    ''' <summary>
    ''' デバイス状態クラス (スキャン)
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.AdminInfo.Status")> _
    Public Class CScannerStatus

#Region " フィールド "

        ''' <summary>状態分岐 (Ready[準備完了], Caution[警告], Attention[注意],NotReady[未準備], Error1[エラー１], Error2[エラー２], Fatal[障害])</summary>
        Private myState As String = ""

        ''' <summary>状態詳細</summary>
        Private myDetail As String = ""

        ''' <summary>エラーコード (4byte)</summary>
        Private myErrorCode As String = ""

        ''' <summary>記号 (「 」、「@」、「D」)</summary>
        Private myDescription As String = ""

#End Region

#Region " プロパティ "

        ''' <summary>
        ''' As in the printer class, State feeds StatusByEnum and GetStatusDisplayString on every
        ''' call, while the other three values are only stored, copied and compared.
        ''' </summary>
        Public Property State() As String
            Get
                Return myState
            End Get
            Set(ByVal Value As String)
                myState = Value
            End Set
        End Property
        Public Property Detail() As String
            Get
                Return myDetail
            End Get
            Set(ByVal Value As String)
                myDetail = Value
            End Set
        End Property
        Public Property ErrorCode() As String
            Get
                Return myErrorCode
            End Get
            Set(ByVal Value As String)
                myErrorCode = Value
            End Set
        End Property
        Public Property Description() As String
            Get
                Return myDescription
            End Get
            Set(ByVal Value As String)
                myDescription = Value
            End Set
        End Property

#End Region

#Region " Method "

        Public Function Copy() As CScannerStatus

            Dim ret As New CScannerStatus
            With ret
                .State = Me.State
                .Detail = Me.Detail
                .ErrorCode = Me.ErrorCode
                .Description = Me.Description

            End With
            Return ret

        End Function

        ''' <summary>
        ''' Passing Nothing throws on the first access in the With block. Otherwise each property is
        ''' compared ordinally, and the first mismatch returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScannerStatus) As Boolean

            With objInfo
                If Not Me.State.Equals(.State) Then Return False
                If Not Me.Detail.Equals(.Detail) Then Return False
                If Not Me.ErrorCode.Equals(.ErrorCode) Then Return False
                If Not Me.Description.Equals(.Description) Then Return False

            End With

            Return True
        End Function

        ''' <summary>
        ''' Applies the same case-sensitive mapping as the printer class, but into this class's own
        ''' nested enum. Printer and scanner results are therefore different types and need a
        ''' conversion before they can be compared with each other.
        ''' </summary>
        Public ReadOnly Property StatusByEnum() As EDeviceScannerStatus

            Get
                Dim tempStateString As String = myState

                If myState Is Nothing OrElse myState.Equals("") Then
                    Return CScannerStatus.EDeviceScannerStatus.Unknown
                End If

                Select Case tempStateString
                    Case "Attention"
                        Return CScannerStatus.EDeviceScannerStatus.Attention
                    Case "Caution"
                        Return CScannerStatus.EDeviceScannerStatus.Caution
                    Case "Error1"
                        Return CScannerStatus.EDeviceScannerStatus.Error1
                    Case "Error2"
                        Return CScannerStatus.EDeviceScannerStatus.Error2
                    Case "Fatal"
                        Return CScannerStatus.EDeviceScannerStatus.Fatal
                    Case "NotReady"
                        Return CScannerStatus.EDeviceScannerStatus.NotReady
                    Case "Ready"
                        Return CScannerStatus.EDeviceScannerStatus.Ready
                    Case Else
                        Return CScannerStatus.EDeviceScannerStatus.Unknown
                End Select

            End Get

        End Property

        ''' <summary>
        ''' For example, State "NotReady" with Detail "Cover" gives "NotReady(Cover)", while State
        ''' "Ready" returns just "Ready" and Detail is ignored.
        ''' </summary>
        Public Function GetStatusDisplayString() As String
            If StatusByEnum = EDeviceScannerStatus.Ready Then
                Return State
            Else
                Return State + "(" + Detail + ")"
            End If
        End Function

        ''' <summary>
        ''' The numbers match the printer enum one for one, Attention 0 through Unknown 7. As with
        ''' that enum, an unassigned variable holds 0, which is Attention.
        ''' </summary>
        Public Enum EDeviceScannerStatus
            Attention = 0
            Caution = 1
            Error1 = 2
            Error2 = 3
            Fatal = 4
            NotReady = 5
            Ready = 6
            Unknown = 7
        End Enum

#End Region


    End Class

    ''' <summary>
    ''' Holds six mode and lock indicators as raw text. Nothing here interprets their values, so any
    ''' meaning lies with the code that sets and reads them.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.AdminInfo.Status")> _
    Public Class CSystemStatus

#Region " フィールド "

        ''' <summary>サービスモード中</summary>
        Private myServiceMode As String = ""

        ''' <summary>アドミニモード中</summary>
        Private myAdminMode As String = ""

        ''' <summary>機能制限中</summary>
        Private myDeviceLock As String = ""

        ''' <summary>Twain Lock中</summary>
        Private myTwainLock As String = ""

        ''' <summary>本体データ転送中</summary>
        Private myProgramUpdate As String = ""

        ''' <summary>割り込み中</summary>
        Private myInterrupt As String = ""

#End Region

#Region " プロパティ "

        ''' <summary>
        ''' Like every property in this file, these accessors pass values through unchanged, and
        ''' storing Nothing makes a later Equals call on this instance throw.
        ''' </summary>
        Public Property ServiceMode() As String
            Get
                Return myServiceMode
            End Get
            Set(ByVal Value As String)
                myServiceMode = Value
            End Set
        End Property
        Public Property AdminMode() As String
            Get
                Return myAdminMode
            End Get
            Set(ByVal Value As String)
                myAdminMode = Value
            End Set
        End Property
        Public Property DeviceLock() As String
            Get
                Return myDeviceLock
            End Get
            Set(ByVal Value As String)
                myDeviceLock = Value
            End Set
        End Property
        Public Property TwainLock() As String
            Get
                Return myTwainLock
            End Get
            Set(ByVal Value As String)
                myTwainLock = Value
            End Set
        End Property
        Public Property ProgramUpdate() As String
            Get
                Return myProgramUpdate
            End Get
            Set(ByVal Value As String)
                myProgramUpdate = Value
            End Set
        End Property
        Public Property Interrupt() As String
            Get
                Return myInterrupt
            End Get
            Set(ByVal Value As String)
                myInterrupt = Value
            End Set
        End Property

#End Region

#Region " Method "

        ''' <summary>
        ''' Returns a new instance with all six values assigned, so later edits to either object
        ''' stay separate.
        ''' </summary>
        Public Function Copy() As CSystemStatus

            Dim ret As New CSystemStatus
            With ret
                .ServiceMode = Me.ServiceMode
                .AdminMode = Me.AdminMode
                .DeviceLock = Me.DeviceLock
                .TwainLock = Me.TwainLock
                .ProgramUpdate = Me.ProgramUpdate
                .Interrupt = Me.Interrupt
            End With

            Return ret

        End Function

        ''' <summary>
        ''' Checks the six properties in declaration order and returns False at the first ordinal
        ''' mismatch. Passing Nothing as the argument throws rather than returning False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSystemStatus) As Boolean

            With objInfo
                If Not Me.ServiceMode.Equals(.ServiceMode) Then Return False
                If Not Me.AdminMode.Equals(.AdminMode) Then Return False
                If Not Me.DeviceLock.Equals(.DeviceLock) Then Return False
                If Not Me.TwainLock.Equals(.TwainLock) Then Return False
                If Not Me.ProgramUpdate.Equals(.ProgramUpdate) Then Return False
                If Not Me.Interrupt.Equals(.Interrupt) Then Return False
            End With

            ' Reached only when all six values match exactly, including case.
            Return True
        End Function

#End Region

    End Class


End Namespace
