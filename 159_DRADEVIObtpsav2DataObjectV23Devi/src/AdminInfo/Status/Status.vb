' Holds status snapshots of a device in four XML-serialisable classes: system mode flags,
' power-saving modes, and printer and scanner states. Each class keeps plain strings that start as
' empty text. Copy builds a separate instance with the same values. The typed Equals compares the
' fields one by one with String.Equals and returns at the first difference. The printer and
' scanner classes also turn their State text into an enum through StatusByEnum, and
' GetStatusDisplayString uses that enum to decide whether to append the Detail text. Every class
' shares one XmlType namespace.
Imports System.Xml.Serialization

Namespace AdminInfo.Status

#Region "System Status"
''' <summary>
'''  System Status
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV23.Device.AdminInfo.Status")> _
Public Class CSystemStatus

#Region "Parameters"
    ''' <summary>
    ''' Every field starts as an empty string, so two newly constructed instances compare equal
    ''' under Equals and serialise with empty values rather than missing ones.
    ''' </summary>
    Private myServiceMode As String = ""
    Private myAdminMode As String = ""
    Private myDeviceLock As String = ""
    Private myTwainLock As String = ""
    Private myProgramUpdate As String = ""
    Private myInterrupt As String = ""


#End Region

#Region "Properties"
    ''' <summary>
    ''' None of the properties validate, trim or normalise. The text is stored exactly as given, and
    ''' Equals later compares it exactly.
    ''' </summary>
    Public Property ServiceMode() As String
        Get
            Return (myServiceMode)
        End Get
        Set(ByVal value As String)
            myServiceMode = value
        End Set
    End Property

    Public Property AdminMode() As String
        Get
            Return (myAdminMode)
        End Get
        Set(ByVal value As String)
            myAdminMode = value
        End Set
    End Property

    Public Property DeviceLock() As String
        Get
            Return (myDeviceLock)
        End Get
        Set(ByVal value As String)
            myDeviceLock = value
        End Set
    End Property

    Public Property TwainLock() As String
        Get
            Return (myTwainLock)
        End Get
        Set(ByVal value As String)
            myTwainLock = value
        End Set
    End Property

    Public Property ProgramUpdate() As String
        Get
            Return (myProgramUpdate)
        End Get
        Set(ByVal value As String)
            myProgramUpdate = value
        End Set
    End Property

    Public Property Interrupt() As String
        Get
            Return (myInterrupt)
        End Get
        Set(ByVal value As String)
            myInterrupt = value
        End Set
    End Property
#End Region

#Region "Constructor"
    Public Sub New()

    End Sub
#End Region

#Region "Public Method"

    ''' <summary>
    ''' copys myself object.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CSystemStatus
        ' Strings are immutable, so copying the references gives the same result as copying the
        ' text. A new field must be added both here and in Equals, or copies and comparisons will
        ' silently ignore it.
        Dim returnValue As New CSystemStatus


        With returnValue
            .ServiceMode = Me.ServiceMode
            .AdminMode = Me.AdminMode
            .DeviceLock = Me.DeviceLock
            .TwainLock = Me.TwainLock
            .ProgramUpdate = Me.ProgramUpdate
            .Interrupt = Me.Interrupt

        End With

        Return (returnValue)
    End Function

    ''' <summary>
    ''' Compare CSystemStatus
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CSystemStatus) As Boolean
        ' String.Equals is ordinal and case-sensitive. For example, ServiceMode "On" against "on"
        ' returns False. The result is True only when all six fields match. The check order only
        ' decides which mismatch ends the loop first.
        With CType(objInfo, CSystemStatus)
            If (Me.ServiceMode.Equals(.ServiceMode) = False) Then
                Return (False)
            End If
            If (Me.AdminMode.Equals(.AdminMode) = False) Then
                Return (False)
            End If
            If (Me.DeviceLock.Equals(.DeviceLock) = False) Then
                Return (False)
            End If
            If (Me.TwainLock.Equals(.TwainLock) = False) Then
                Return (False)
            End If
            If (Me.ProgramUpdate.Equals(.ProgramUpdate) = False) Then
                Return (False)
            End If
            If (Me.Interrupt.Equals(.Interrupt) = False) Then
                Return (False)
            End If

        End With

        Return (True)
    End Function
#End Region

End Class
#End Region

#Region "Power Status"
''' <summary>
''' Holds three power-mode strings. Copy and Equals follow the same field-by-field pattern as
''' CSystemStatus.
''' </summary>
<XmlType(Namespace:="DataObjectV23.Device.AdminInfo.Status")> _
Public Class CPowerStatus

#Region "Parameters"

    'Ver2.4.1.2013/12/13 -
    Private mySubPower As String = ""
    ''' <summary>
    ''' Like SubPower, these fields default to empty text, so a new CPowerStatus equals any other
    ''' new one.
    ''' </summary>
    Private mySleep As String = ""
    Private myLowPower As String = ""
    'End Ver2.4.1.2013/12/13 +
#End Region

#Region "Properties"
    'Ver2.4.1.2013/12/13 -
    ''' <summary>
    ''' SubPower
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SubPower() As String
        Get
            Return mySubPower
        End Get
        Set(ByVal value As String)
            mySubPower = value
        End Set
    End Property
    ''' <summary>
    ''' Sleep Mode
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Sleep() As String
        Get
            Return mySleep
        End Get
        Set(ByVal value As String)
            mySleep = value
        End Set
    End Property

    ''' <summary>
    ''' Low Power Mode
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LowPower() As String
        Get
            Return myLowPower
        End Get
        Set(ByVal value As String)
            myLowPower = value
        End Set
    End Property
    'End Ver2.4.1.2013/12/13 +
#End Region

#Region "Constructor"
    ''' <summary>
    ''' constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub
#End Region

#Region "Public Method"

    ''' <summary>
    ''' copys myself object.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CPowerStatus
        ' Copies the three strings into a new instance. The returned object can then be changed
        ' without affecting this one.
        Dim returnValue As New CPowerStatus
        'Ver2.4.1.2013/12/13 -
        With returnValue
            .SubPower = Me.SubPower
            .Sleep = Me.Sleep
            .LowPower = Me.LowPower
        End With
        'End Ver2.4.1.2013/12/13 +
        Return (returnValue)
    End Function

    ''' <summary>
    ''' Compare CPowerStatus
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CPowerStatus) As Boolean
        ' Compares SubPower, Sleep and LowPower in that order with case-sensitive ordinal
        ' matching, and returns False at the first field that differs.
        With CType(objInfo, CPowerStatus)
            'Ver2.4.1.2013/12/13 -
            If (Me.SubPower.Equals(.SubPower) = False) Then
                Return (False)
            End If
            If (Me.Sleep.Equals(.Sleep) = False) Then
                Return (False)
            End If
            If (Me.LowPower.Equals(.LowPower) = False) Then
                Return (False)
            End If
            'End Ver2.4.1.2013/12/13 +
        End With
        Return (True)
    End Function
#End Region

End Class
#End Region

#Region "Printer Status"
''' <summary>
''' PrinterStorage
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV23.Device.AdminInfo.Status")> _
Public Class CPrinterStatus

#Region "Enum"
    ''' <summary>
    ''' The members have implicit values from 0 (Attention) up to 7 (Unknown), so reordering them
    ''' changes their numbers. Error1 and Error2 are matched by StatusByEnum against the exact texts
    ''' "Error1" and "Error2".
    ''' </summary>
    Public Enum EDevicePrinterStatus
        Attention
        Caution
        [Error1]     ' prevent the compile error. 
        [Error2]     ' prevent the compile error. 
        Fatal
        NotReady
        Ready
        Unknown
    End Enum
#End Region


    ''' <summary>
    ''' State holds the raw status text that StatusByEnum reads. Detail is the text that
    ''' GetStatusDisplayString puts in parentheses after it.
    ''' </summary>
    Private myState As String = ""
    Private myDetail As String = ""
    Private myErrorCode As String = ""
    Private myDescription As String = ""

#Region "Properties"
    ''' <summary>
    ''' State
    ''' </summary>
    ''' <remarks></remarks>
    Public Property State() As String
        Get
            Return myState
        End Get
        Set(ByVal value As String)
            myState = value
        End Set
    End Property
    ''' <summary>
    ''' Detail
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Detail() As String
        Get
            Return myDetail
        End Get
        Set(ByVal value As String)
            myDetail = value
        End Set
    End Property
    ''' <summary>
    ''' ErrorCode
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ErrorCode() As String
        Get
            Return myErrorCode
        End Get
        Set(ByVal value As String)
            myErrorCode = value
        End Set
    End Property
    ''' <summary>
    ''' Description
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Description() As String
        Get
            Return myDescription
        End Get
        Set(ByVal value As String)
            myDescription = value
        End Set
    End Property

#End Region


#Region "Constructor"

    ''' <summary>
    ''' constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub

#End Region

#Region "Public Method"

    ''' <summary>
    ''' copys myself object.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CPrinterStatus
        ' Copies all four strings, so the new instance has the same State and therefore the same
        ' StatusByEnum and display string.
        Dim returnValue As New CPrinterStatus

        With returnValue
            .State = Me.State
            .Detail = Me.Detail
            .ErrorCode = Me.ErrorCode
            .Description = Me.Description
        End With

        Copy = returnValue
    End Function

    ''' <summary>
    ''' Compare CPrinterStatus
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CPrinterStatus) As Boolean
        ' All four fields must match exactly, including case. Two statuses with the same State but
        ' different Description text compare unequal.
        With CType(objInfo, CPrinterStatus)
            If (Me.State.Equals(.State) = False) Then
                Return (False)
            End If
            If (Me.Detail.Equals(.Detail) = False) Then
                Return (False)
            End If
            If (Me.ErrorCode.Equals(.ErrorCode) = False) Then
                Return (False)
            End If
            If (Me.Description.Equals(.Description) = False) Then
                Return (False)
            End If
        End With
        Return (True)
    End Function

    ''' <summary>
    ''' Enumerated Status
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property StatusByEnum() As EDevicePrinterStatus
        Get
            ' An empty or Nothing State returns Unknown before any text matching takes place.
            If (myState Is Nothing OrElse myState.Equals("")) Then
                Return EDevicePrinterStatus.Unknown
            End If
            ' Maps the text to the enum member of the same name. For example, State "Caution"
            ' gives Caution and "Ready" gives Ready.
            Select Case myState
                Case "Attention"
                    Return EDevicePrinterStatus.Attention
                Case "Caution"
                    Return EDevicePrinterStatus.Caution
                Case "Error1"
                    Return EDevicePrinterStatus.Error1
                Case "Error2"
                    Return EDevicePrinterStatus.Error2
                Case "Fatal"
                    Return EDevicePrinterStatus.Fatal
                Case "NotReady"
                    Return EDevicePrinterStatus.NotReady
                Case "Ready"
                    Return EDevicePrinterStatus.Ready
                ' Any other text falls through to Unknown, including "Unknown" itself and unlisted
                ' values such as "Busy".
                Case Else
                    Return EDevicePrinterStatus.Unknown
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Method for Display Status String
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetStatusDisplayString() As String
        ' Only the Ready case shows the bare State text, for example "Ready".
        If (Me.StatusByEnum = EDevicePrinterStatus.Ready) Then
            Return (Me.State)
        End If

        ' Every other case appends the Detail in parentheses. For example, State "Caution" with
        ' Detail "TonerLow" gives "Caution(TonerLow)", and an empty State with an empty Detail
        ' gives "()".
        Return (Me.State & "(" & Me.Detail & ")")
    End Function

#End Region

End Class
#End Region

#Region "Scanner Status"
''' <summary>
''' ScannerStorage
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV23.Device.AdminInfo.Status")> _
Public Class CScannerStatus

#Region "Enum"
    ''' <summary>
    ''' Has the same members and order as the printer enum. It is a separate type, though, so values
    ''' pass between the two only through a conversion.
    ''' </summary>
    Public Enum EDeviceScannerStatus
        Attention
        Caution
        [Error1]     ' prevent the compile error. 
        [Error2]     ' prevent the compile error. 
        Fatal
        NotReady
        Ready
        Unknown
    End Enum
#End Region


    ''' <summary>
    ''' Mirrors the printer fields: State feeds StatusByEnum, and Detail feeds the parenthesised
    ''' part of the display string.
    ''' </summary>
    Private myState As String = ""
    Private myDetail As String = ""
    Private myErrorCode As String = ""
    Private myDescription As String = ""

#Region "Properties"
    ''' <summary>
    ''' State
    ''' </summary>
    ''' <remarks></remarks>
    Public Property State() As String
        Get
            Return myState
        End Get
        Set(ByVal value As String)
            myState = value
        End Set
    End Property
    ''' <summary>
    ''' Detail
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Detail() As String
        Get
            Return myDetail
        End Get
        Set(ByVal value As String)
            myDetail = value
        End Set
    End Property
    ''' <summary>
    ''' ErrorCode
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ErrorCode() As String
        Get
            Return myErrorCode
        End Get
        Set(ByVal value As String)
            myErrorCode = value
        End Set
    End Property
    ''' <summary>
    ''' Description
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Description() As String
        Get
            Return myDescription
        End Get
        Set(ByVal value As String)
            myDescription = value
        End Set
    End Property



#End Region

#Region "Constructor"

    Public Sub New()

    End Sub

#End Region

#Region "Public Method"

    ''' <summary>
    ''' copys myself object.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CScannerStatus
        ' Copies the four strings into a new scanner status. The copy reports the same enum and
        ' display text as the source.
        Dim returnValue As New CScannerStatus

        With returnValue
            .State = Me.State
            .Detail = Me.Detail
            .ErrorCode = Me.ErrorCode
            .Description = Me.Description
        End With

        Copy = returnValue
    End Function

    ''' <summary>
    ''' Compare CScannerStatus
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CScannerStatus) As Boolean
        ' Uses the same exact, case-sensitive field-by-field comparison as CPrinterStatus.Equals,
        ' in the order State, Detail, ErrorCode, Description.
        With CType(objInfo, CScannerStatus)
            If (Me.State.Equals(.State) = False) Then
                Return (False)
            End If
            If (Me.Detail.Equals(.Detail) = False) Then
                Return (False)
            End If
            If (Me.ErrorCode.Equals(.ErrorCode) = False) Then
                Return (False)
            End If
            If (Me.Description.Equals(.Description) = False) Then
                Return (False)
            End If
        End With
        Return (True)
    End Function

    ''' <summary>
    ''' Enumerated Status
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property StatusByEnum() As EDeviceScannerStatus
        Get
            ' An empty or Nothing State gives Unknown straight away.
            If (myState Is Nothing OrElse myState.Equals("")) Then
                Return EDeviceScannerStatus.Unknown
            End If
            ' The scanner mapping uses the same texts as the printer's. For example, "NotReady"
            ' gives NotReady, and anything unlisted gives Unknown.
            Select Case myState
                Case "Attention"
                    Return EDeviceScannerStatus.Attention
                Case "Caution"
                    Return EDeviceScannerStatus.Caution
                Case "Error1"
                    Return EDeviceScannerStatus.Error1
                Case "Error2"
                    Return EDeviceScannerStatus.Error2
                Case "Fatal"
                    Return EDeviceScannerStatus.Fatal
                Case "NotReady"
                    Return EDeviceScannerStatus.NotReady
                Case "Ready"
                    Return EDeviceScannerStatus.Ready
                Case Else
                    Return EDeviceScannerStatus.Unknown
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Method for DisplayStatusString
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetStatusDisplayString() As String
        ' Ready is the only state shown without its Detail.
        If (Me.StatusByEnum = EDeviceScannerStatus.Ready) Then
            Return (Me.State)
        End If

        ' For example, State "Error1" with Detail "Jam" gives "Error1(Jam)".
        Return (Me.State & "(" & Me.Detail & ")")
    End Function

#End Region

End Class
#End Region
End Namespace
