' Keeps a scanner status as four strings and turns the State text into an EDeviceScannerStatus
' value, which GetStatusDisplayString then uses to pick its output format. StatusByEnum is worked
' out from myState on every read, so it always follows State and nothing is stored for it.
Namespace AdminInfo.Status

''' <summary>
''' XmlSerializer skips the read-only StatusByEnum and writes only the four read/write properties
''' under this namespace.
''' </summary>
<Xml.Serialization.XmlType(NameSpace:="DataObjectV34.Device.AdminInfo.Status")> _
Public Class CScannerStatus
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
    ''' Fields start as "" so Equals can call .Equals on each one without a Nothing check.
    ''' </summary>
    Public Sub New()
        myState = ""
        myDetail = ""
        myErrorCode = ""
        myDescription = ""

    End Sub
#End Region

#Region "Copy"
    Public Function Copy() As CScannerStatus
        Dim objNew As New CScannerStatus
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
    ''' Returns False at the first differing field, using case-sensitive String.Equals. objInfo and
    ''' this side's fields must not be Nothing, but a Nothing field on objInfo just gives False.
    ''' Object.Equals is not overridden, so Object-typed callers still compare references.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CScannerStatus) As Boolean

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
    ''' <summary>
    ''' Nothing and "" give Unknown, and "Error2" gives Error2. Any other text, such as "Busy", also
    ''' falls to Unknown.
    ''' </summary>
    Public ReadOnly Property StatusByEnum() As EDeviceScannerStatus
        Get
            If myState Is Nothing OrElse myState.Equals("") Then
                Return EDeviceScannerStatus.Unknown
            End If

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
#End Region

#Region "Function"
    ''' <summary>
    ''' State "Error1" with Detail "X" gives "Error1(X)", and an empty State and Detail give "()".
    ''' Only Ready leaves out the brackets.
    ''' </summary>
    Public Function GetStatusDisplayString() As String
        If StatusByEnum = EDeviceScannerStatus.Ready Then
            Return State
        Else
            Return State & "(" & Detail & ")"
        End If
    End Function
#End Region

    ''' <summary>
    ''' Values run from 0 to 7 in the listed order, so an unassigned variable of this type reads as
    ''' Attention, not Unknown.
    ''' </summary>
    Public Enum EDeviceScannerStatus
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
