' Holds a printer state, detail, error code and description as text, maps the state text to the
' nested EDevicePrinterStatus enum and builds a display string from it. The constructor sets all
' four fields to "", which Copy and Equals depend on since they call methods on them without a
' Nothing check. GetStatusDisplayString reads StatusByEnum, so both follow the same mapping.
Namespace AdminInfo.Status

<Xml.Serialization.XmlType(NameSpace:="DataObjectV34.Device.AdminInfo.Status")> _
Public Class CPrinterStatus
#Region "Property"
    Private myState As String
    Public Property State() As String
        Get
            Return myState
        End Get
        Set(ByVal Value As String)
            myState = Value
        End Set
    End Property

    Private myDetail As String
    Public Property Detail() As String
        Get
            Return myDetail
        End Get
        Set(ByVal Value As String)
            myDetail = Value
        End Set
    End Property

    Private myErrorCode As String
    Public Property ErrorCode() As String
        Get
            Return myErrorCode
        End Get
        Set(ByVal Value As String)
            myErrorCode = Value
        End Set
    End Property

    Private myDescription As String
    Public Property Description() As String
        Get
            Return myDescription
        End Get
        Set(ByVal Value As String)
            myDescription = Value
        End Set
    End Property
#End Region

#Region "Constructor"
    ''' <summary>
    ''' The fields have no initializers, so without these assignments they would be Nothing and
    ''' Equals would throw on a new instance.
    ''' </summary>
    Public Sub New()
        myState = ""
        myDetail = ""
        myErrorCode = ""
        myDescription = ""

    End Sub
#End Region

#Region "Copy"
    Public Function Copy() As CPrinterStatus
        Dim objNew As New CPrinterStatus
        With objNew
            .State = State
            .Detail = Detail
            .ErrorCode = ErrorCode
            .Description = Description
        End With

        Return objNew
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' objInfo must not be Nothing. The four fields are compared ordinal and case-sensitively, and
    ''' the first mismatch returns False.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CPrinterStatus) As Boolean

        With objInfo
            If State.Equals(.State) = False Then Return False
            If Detail.Equals(.Detail) = False Then Return False
            If ErrorCode.Equals(.ErrorCode) = False Then Return False
            If Description.Equals(.Description) = False Then Return False
        End With

        Return True

    End Function
#End Region

#Region "ReadOnly Property"
    Public ReadOnly Property StatusByEnum() As EDevicePrinterStatus
        Get
            ' Nothing and "" both map to Unknown before the Select runs.
            If myState Is Nothing OrElse myState.Equals("") Then
                Return EDevicePrinterStatus.Unknown
            End If

            ' Matching is exact and case-sensitive: "Ready" maps to Ready, but "ready" or "READY"
            ' fall to Case Else and give Unknown.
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
                Case Else
                    Return EDevicePrinterStatus.Unknown
            End Select

        End Get
    End Property
#End Region

#Region "Function"
    Public Function GetStatusDisplayString() As String
        ' Only the Ready state is shown bare. Example: State "Error1" with Detail "Jam" gives
        ' "Error1(Jam)"; an empty State and Detail give "()".
        If StatusByEnum = EDevicePrinterStatus.Ready Then
            Return State
        Else
            Return State & "(" & Detail & ")"
        End If
    End Function
#End Region


    ''' <summary>
    ''' Members take implicit values from 0 in declaration order, Attention = 0 through Unknown = 7,
    ''' so reordering them changes any stored numeric value.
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
End Class
End Namespace
