' Holds a printer's state, detail, error code and description as strings. StatusByEnum turns the
' state text into an enum value, and GetStatusDisplayString builds display text from the state and
' detail. Copy and Equals cover the four stored strings. StatusByEnum is derived, so it takes no
' part in either.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51

Namespace AdminInfo.Status
<XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Status")> _
Public Class CPrinterStatus
    Private myState As String = ""
    Private myDetail As String = ""
    Private myErrorCode As String = ""
    Private myDescription As String = ""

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

    ''' <summary>
    ''' Named values for the recognized state strings. Unknown also covers an empty, Nothing or
    ''' unrecognized state.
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
    ''' Copies only the four stored strings. StatusByEnum needs no copying because it is recomputed
    ''' from State.
    ''' </summary>
    Public Function Copy() As CPrinterStatus
        Dim objRtn As CPrinterStatus

        objRtn = New CPrinterStatus
        With objRtn
            .State = State
            .Detail = Detail
            .ErrorCode = ErrorCode
            .Description = Description

        End With

        Return objRtn
    End Function

    ''' <summary>
    ''' Compares State, Detail, ErrorCode and Description ordinally in that order, returning False
    ''' at the first difference. objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CPrinterStatus) As Boolean
        With objInfo

            If Me.State.Equals(.State) = False Then
                Return False
            End If

            If Me.Detail.Equals(.Detail) = False Then
                Return False
            End If

            If Me.ErrorCode.Equals(.ErrorCode) = False Then
                Return False
            End If

            If Me.Description.Equals(.Description) = False Then
                Return False
            End If

        End With

        Return True
    End Function

    ''' <summary>
    ''' Read-only, so XmlSerializer does not write it. It is recomputed from the private state field
    ''' on each read.
    ''' </summary>
    Public ReadOnly Property StatusByEnum() As EDevicePrinterStatus
        Get
            ' Handles Nothing and empty state first, so neither case reaches the Select Case.
            If Me.myState Is Nothing OrElse Me.myState.Equals("") = True Then
                Return EDevicePrinterStatus.Unknown
            End If

            ' Each Case matches the enum member's name exactly. For example, "Error2" gives
            ' Error2, while "Busy" falls to Case Else.
            Select Case Me.myState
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
                ' Any state text not listed above maps to Unknown, so new device states need a
                ' Case here to be recognized.
                Case Else
                    Return EDevicePrinterStatus.Unknown
            End Select

        End Get
    End Property

    ''' <summary>
    ''' ステータス表示用の文字列を取得する
    ''' </summary>
    ''' <returns>ステータス表示用の文字列</returns>
    ''' <remarks>State、Detailからステータス表示用の文字列を生成する</remarks>
    Public Function GetStatusDisplayString() As String
        ' Only the Ready state is shown alone. For example, State "Ready" gives "Ready".
        If Me.StatusByEnum = EDevicePrinterStatus.Ready Then
            Return Me.State
        End If

        ' All other states, including unrecognized ones, get the detail in parentheses. For
        ' example, State "Caution" with Detail "X" gives "Caution(X)", and State "Busy" with
        ' Detail "X" gives "Busy(X)".
        Return Me.State & "(" & Me.Detail & ")"
    End Function

End Class
End Namespace
