' Holds a printer's State, Detail, ErrorCode and Description strings. It can copy and compare
' them, and it turns State into an enum and a display string. StatusByEnum maps the exact State
' text to EDevicePrinterStatus and falls back to Unknown. GetStatusDisplayString uses that enum to
' decide whether Detail is shown next to State. All four fields start as empty strings, so a new
' instance reports Unknown.
Imports Microsoft.VisualBasic
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Status
''' <summary>
''' CPrinterStatus class.
''' </summary> 

<XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Status")> _
Public Class CPrinterStatus

    ''' <summary>
    ''' Empty by default, so StatusByEnum returns Unknown until a state is set. Equals also calls a
    ''' method on it.
    ''' </summary>
    Private myState As String = ""

    Private myDetail As String = ""

    Private myErrorCode As String = ""

    Private myDescription As String = ""

    ''' <summary>
    ''' State Property.
    ''' </summary> 
    Public Property State() As String
        Get
            Return Me.myState
        End Get
        Set(ByVal Value As String)
            Me.myState = Value
        End Set
    End Property

    Public Property Detail() As String
        Get
            Return Me.myDetail
        End Get
        Set(ByVal Value As String)
            Me.myDetail = Value
        End Set
    End Property

    Public Property ErrorCode() As String
        Get
            Return Me.myErrorCode
        End Get
        Set(ByVal Value As String)
            Me.myErrorCode = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return Me.myDescription
        End Get
        Set(ByVal Value As String)
            Me.myDescription = Value
        End Set
    End Property

    Public Sub New()
    End Sub

    '**********************************************************
    '*  function for coping this class. 
    '**********************************************************

    Public Function Copy() As CPrinterStatus
        ' Copies all four strings. The enum is worked out from State on each read, so it needs no
        ' copying.
        Dim newObject As CPrinterStatus = New CPrinterStatus()
        With newObject
            .State = Me.State
            .Detail = Me.Detail
            .ErrorCode = Me.ErrorCode
            .Description = Me.Description
        End With
        Return newObject
    End Function

    '**********************************************************
    '*  Methods for Testing......
    '**********************************************************

    Public Overloads Function Equals(ByVal objInfo As CPrinterStatus) As Boolean
        ' objInfo must not be Nothing. Comparison is ordinal per field and stops at the first
        ' difference.
        With objInfo
            If Not (Me.State.Equals(.State)) Then
                Return False
            End If
            If Not (Me.Detail.Equals(.Detail)) Then
                Return False
            End If
            If Not (Me.ErrorCode.Equals(.ErrorCode)) Then
                Return False
            End If
            If Not (Me.Description.Equals(.Description)) Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' Unknown is what StatusByEnum returns for an empty, Nothing or unlisted State. Each other
    ''' member is returned only for State text of the same name.
    ''' </summary>
    Public Enum EDevicePrinterStatus
        Attention
        Caution
        Error1
        Error2
        Fatal
        NotReady
        Ready
        Unknown
    End Enum

    ''' <summary>
    ''' Worked out from the backing field on every read, so it always matches the current State.
    ''' Nothing is cached.
    ''' </summary>
    ReadOnly Property StatusByEnum() As EDevicePrinterStatus
        Get
            ' OrElse checks for Nothing first so that Equals is never called on Nothing. Empty and
            ' Nothing both map to Unknown.
            If myState Is Nothing OrElse myState.Equals("") Then
                Return EDevicePrinterStatus.Unknown
            End If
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
            End Select
            ' Reached for any State not listed above. For example, the text "Unknown" or "Busy"
            ' both end here.
            Return EDevicePrinterStatus.Unknown
        End Get
    End Property

    ''' <summary>
    ''' Get the devicestatus.state and devicestatus.detail datas to display
    ''' </summary>
    ''' <returns>Status to display</returns>
    Public Function GetStatusDisplayString() As String
        ' Only Ready shows State alone. For example, State "Ready" gives "Ready", while State
        ' "Error1" with Detail "Jam" gives "Error1(Jam)".
        If StatusByEnum = EDevicePrinterStatus.Ready Then
            Return State
        Else
            ' Runs for every non-Ready value, Unknown included. With State and Detail both empty,
            ' the result is "()".
            Return State & "(" & Detail & ")"
        End If
    End Function

End Class
End Namespace
