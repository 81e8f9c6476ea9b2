' Holds a scanner's state, detail, error code and description as strings. The StatusByEnum and
' GetStatusDisplayString members derive an enum value and display text from State and Detail. Copy
' and Equals cover only the four stored strings, while StatusByEnum is computed on demand from
' State.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51

Namespace AdminInfo.Status
<XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Status")> _
Public Class CScannerStatus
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
    ''' Values match the recognized state spellings, with Unknown as the fallback for empty, Nothing
    ''' or unrecognized text.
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


    ''' <summary>
    ''' The four stored strings are assigned to a new instance. The enum view follows automatically
    ''' from State.
    ''' </summary>
    Public Function Copy() As CScannerStatus
        Dim objRtn As CScannerStatus

        objRtn = New CScannerStatus
        With objRtn
            .State = State
            .Detail = Detail
            .ErrorCode = ErrorCode
            .Description = Description

        End With

        Return objRtn
    End Function

    ''' <summary>
    ''' Ordinal comparison of State, Detail, ErrorCode and Description in turn, with an early False
    ''' at the first mismatch. A Nothing objInfo raises NullReferenceException.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CScannerStatus) As Boolean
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
    ''' Has no setter, so it is left out of XML output. Each read re-evaluates the current state
    ''' text.
    ''' </summary>
    Public ReadOnly Property StatusByEnum() As EDeviceScannerStatus
        Get
            ' Nothing and empty state are mapped to Unknown before the string comparison below.
            If Me.myState Is Nothing OrElse Me.myState.Equals("") = True Then
                Return EDeviceScannerStatus.Unknown
            End If

            ' The state must spell the member name exactly. For example, "NotReady" gives
            ' NotReady, while any other text ends in Case Else.
            Select Case Me.myState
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
                ' Unlisted states become Unknown rather than raising an error, so callers always
                ' receive a defined enum value.
                Case Else
                    Return EDeviceScannerStatus.Unknown
            End Select

        End Get
    End Property

    ''' <summary>
    ''' ステータス表示用の文字列を取得する
    ''' </summary>
    ''' <returns>ステータス表示用の文字列</returns>
    ''' <remarks>State、Detailからステータス表示用の文字列を生成する</remarks>
    Public Function GetStatusDisplayString() As String
        ' A Ready scanner shows only its state text, with no detail appended.
        If Me.StatusByEnum = EDeviceScannerStatus.Ready Then
            Return Me.State
        End If

        ' Every non-Ready state appends the detail in parentheses. For example, State "Fatal" with
        ' Detail "X" produces "Fatal(X)".
        Return Me.State & "(" & Me.Detail & ")"
    End Function

End Class
End Namespace
