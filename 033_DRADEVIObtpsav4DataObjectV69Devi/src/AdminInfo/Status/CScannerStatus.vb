' Holds a scanner's State, Detail, ErrorCode and Description strings. It supports copying and
' comparison, and it derives an enum and a display string from State. StatusByEnum matches State
' against a fixed set of texts and uses Unknown for anything else. GetStatusDisplayString shows
' State alone only when that enum is Ready. The fields start as empty strings, so a new instance
' reads as Unknown and Equals can call members on its values.
Imports Microsoft.VisualBasic
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Status
''' <summary>
''' CScannerStatus class.
''' </summary> 

<XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Status")> _
Public Class CScannerStatus

    ''' <summary>
    ''' Starts empty, which StatusByEnum reports as Unknown. Equals also needs it to be non-Nothing.
    ''' </summary>
    Private myState As String = ""
    Public Property State() As String
        Get
            Return Me.myState
        End Get
        Set(ByVal Value As String)
            Me.myState = Value
        End Set
    End Property

    Private myDetail As String = ""
    Public Property Detail() As String
        Get
            Return Me.myDetail
        End Get
        Set(ByVal Value As String)
            Me.myDetail = Value
        End Set
    End Property

    Private myErrorCode As String = ""
    Public Property ErrorCode() As String
        Get
            Return Me.myErrorCode
        End Get
        Set(ByVal Value As String)
            Me.myErrorCode = Value
        End Set
    End Property

    Private myDescription As String = ""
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

    Public Function Copy() As CScannerStatus
        ' Copies the four stored strings. StatusByEnum is derived from State on each read, so the
        ' copy reports the same enum.
        Dim newObject As CScannerStatus = New CScannerStatus()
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
    '*  {Property Name} doesn't need to test if it is 
    '*  {Property Name} of inherited Class.
    '**********************************************************

    Public Overloads Function Equals(ByVal objInfo As CScannerStatus) As Boolean
        ' objInfo has no Nothing check. Each field is compared ordinally, and the first difference
        ' returns False.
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
    ''' Unknown covers empty, Nothing and unrecognised State text. Every other member matches State
    ''' text of the same name.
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
    ''' Re-derived from the field on each read, so setting State changes the result at once.
    ''' </summary>
    ReadOnly Property StatusByEnum() As EDeviceScannerStatus
        Get
            ' Nothing is tested before Equals so no method is called on Nothing. Both Nothing and
            ' an empty string give Unknown.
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
            End Select
            ' The fallback for any State not listed, such as "Busy". That value gets the detailed
            ' display form.
            Return EDeviceScannerStatus.Unknown
        End Get
    End Property

    ''' <summary>
    ''' Get the devicestatus.state and devicestatus.detail datas to display
    ''' </summary>
    ''' <returns>Status to display</returns>
    Public Function GetStatusDisplayString() As String
        ' Only Ready omits Detail. For example, State "Ready" gives "Ready", while State
        ' "NotReady" with Detail "Cover" gives "NotReady(Cover)".
        If StatusByEnum = EDeviceScannerStatus.Ready Then
            Return State
        Else
            ' Also used for Unknown. An empty State with Detail "X" gives "(X)".
            Return State & "(" & Detail & ")"
        End If
    End Function

End Class
End Namespace
