' Holds a printer status reported as text in State, Detail, ErrorCode and Description, and derives
' a typed value and a display string from it. StatusByEnum turns State into an
' EDevicePrinterStatus value, and GetStatusDisplayString uses that value to decide whether Detail
' is added. Copy and Equals cover all four strings but not the derived value, which is worked out
' again on every read.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminInfo.Certificate

Namespace AdminInfo.Status
    <XmlType(Namespace:="DataObjectV31.Device.AdminInfo.Status")> Public Class CPrinterStatus

        Public Sub New()
        End Sub

        Private myState As String = ""
        Public Property State() As String
            Get
                Return myState
            End Get
            Set(ByVal Value As String)
                myState = Value
            End Set
        End Property
        Private myDetail As String = ""
        Public Property Detail() As String
            Get
                Return myDetail
            End Get
            Set(ByVal Value As String)
                myDetail = Value
            End Set
        End Property
        Private myErrorCode As String = ""
        Public Property ErrorCode() As String
            Get
                Return myErrorCode
            End Get
            Set(ByVal Value As String)
                myErrorCode = Value
            End Set
        End Property
        Private myDescription As String = ""
        Public Property Description() As String
            Get
                Return myDescription
            End Get
            Set(ByVal Value As String)
                myDescription = Value
            End Set
        End Property
        Public Function Copy() As CPrinterStatus
            Dim objInfo As New CPrinterStatus
            With objInfo
                .State = State
                .Detail = Detail
                .ErrorCode = ErrorCode
                .Description = Description
            End With
            Return objInfo
        End Function
        Public Overloads Function Equals(ByVal objInfo As CPrinterStatus) As Boolean
            With objInfo
                If Not State.Equals(.State) Then Return False
                If Not Detail.Equals(.Detail) Then Return False
                If Not ErrorCode.Equals(.ErrorCode) Then Return False
                If Not Description.Equals(.Description) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' The members take the values 0 to 7 in declaration order, with Unknown last, and
        ''' StatusByEnum can return every one of them.
        ''' </summary>
        Public Enum EDevicePrinterStatus
            Attention
            Caution
            [Error1]
            [Error2]
            Fatal
            NotReady
            [Ready]
            Unknown
        End Enum


        ''' <summary>
        ''' This is worked out from myState on every read, with nothing cached. A Nothing or empty
        ''' State returns Unknown before the Select Case is reached. Any text that is not one of the
        ''' seven listed names, such as 'Busy', also returns Unknown.
        ''' </summary>
        Public ReadOnly Property StatusByEnum() As EDevicePrinterStatus
            Get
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
                    Case Else
                        Return EDevicePrinterStatus.Unknown
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Only Ready shows State on its own. Every other value, including Unknown, adds Detail in
        ''' parentheses: State 'Caution' with Detail 'Low' gives 'Caution(Low)', and an empty Detail
        ''' still gives 'Caution()'.
        ''' </summary>
        Public Function GetStatusDisplayString() As String
            If StatusByEnum = EDevicePrinterStatus.Ready Then
                Return State
            Else
                Return State & "(" & Detail & ")"

            End If
        End Function
    End Class
End Namespace
