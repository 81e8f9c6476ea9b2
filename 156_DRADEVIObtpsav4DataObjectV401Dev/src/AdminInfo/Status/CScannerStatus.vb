' Holds one scanner status as four strings serialized under the
' DataObjectV401.Device.AdminInfo.Status namespace. StatusByEnum maps the State text to an
' EDeviceScannerStatus value, and GetStatusDisplayString uses that mapping to choose between State
' alone and State with Detail. Copy and Equals cover the same four properties, so any new property
' must be added to the constructor, Copy and Equals together.
Option Strict On
Option Explicit On

Imports System.Xml

Namespace AdminInfo.Status
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo.Status")> _
Public Class CScannerStatus

#Region "Enum"
    ''' <summary>
    ''' Every member except Unknown has the exact spelling of a State string that StatusByEnum
    ''' recognizes.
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
#End Region

#Region "Const"

#End Region

#Region "Variable"
    Public Property State() As String
        Get
            Return myState
        End Get
        Set(ByVal Value As String)
            myState = Value
        End Set
    End Property
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, because StatusByEnum and Equals call it
    ''' directly.
    ''' </summary>
    Private myState As String = ""


    Public Property Detail() As String
        Get
            Return myDetail
        End Get
        Set(ByVal Value As String)
            myDetail = Value
        End Set
    End Property
    Private myDetail As String = ""


    Public Property ErrorCode() As String
        Get
            Return myErrorCode
        End Get
        Set(ByVal Value As String)
            myErrorCode = Value
        End Set
    End Property
    Private myErrorCode As String = ""

    Public Property Description() As String
        Get
            Return myDescription
        End Get
        Set(ByVal Value As String)
            myDescription = Value
        End Set
    End Property
    Private myDescription As String = ""

#End Region

#Region "Generate Method"
    ''' <summary>
    ''' Sets every property to an empty string, so fresh instances compare equal under Equals.
    ''' </summary>
    Public Sub New()
        State = ""
        Detail = ""
        ErrorCode = ""
        Description = ""
    End Sub
#End Region


#Region "Copy"
    ''' <summary>
    ''' Strings are immutable, so copying the references yields an independent object.
    ''' </summary>
    Public Function Copy() As CScannerStatus
        Dim objCopy As New CScannerStatus()
        With objCopy
            .State = Me.State
            .Detail = Me.Detail
            .ErrorCode = Me.ErrorCode
            .Description = Me.Description
        End With
        Return objCopy
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' Checks State, Detail, ErrorCode and Description in turn using ordinal, case-sensitive
    ''' String.Equals, and returns False at the first mismatch. Neither the argument nor any
    ''' property of Me may be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CScannerStatus) As Boolean
        Dim obj As CScannerStatus = objInfo

        If State.Equals(obj.State) = False Then Return False
        If Detail.Equals(obj.Detail) = False Then Return False
        If ErrorCode.Equals(obj.ErrorCode) = False Then Return False
        If Description.Equals(obj.Description) = False Then Return False

        Return True
    End Function
#End Region


#Region "Public Method"
    ''' <summary>
    ''' State対応するEnum
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property StatusByEnum() As EDeviceScannerStatus
        Get
            ' A new instance, whose State is empty, reports Unknown here.
            If (myState Is Nothing) OrElse (myState.Equals("")) Then
                Return EDeviceScannerStatus.Unknown
            End If

            ' Text outside this list, including "Unknown" and other spellings, ends at the Unknown
            ' return below.
            Select Case myState
                Case "Attention" : Return EDeviceScannerStatus.Attention
                Case "Caution" : Return EDeviceScannerStatus.Caution
                Case "Error1" : Return EDeviceScannerStatus.Error1
                Case "Error2" : Return EDeviceScannerStatus.Error2
                Case "Fatal" : Return EDeviceScannerStatus.Fatal
                Case "NotReady" : Return EDeviceScannerStatus.NotReady
                Case "Ready" : Return EDeviceScannerStatus.Ready
            End Select

            Return EDeviceScannerStatus.Unknown
        End Get
    End Property
    ''' <summary>
    ''' 画面表示用ステータス取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetStatusDisplayString() As String
        ' For a Ready scanner, State alone is returned. For anything else Detail is appended in
        ' parentheses, e.g. "Fatal" and "Lamp" give "Fatal(Lamp)".
        If StatusByEnum = EDeviceScannerStatus.Ready Then
            Return State
        End If

        Return State & "(" & Detail & ")"
    End Function
#End Region
End Class
End Namespace
