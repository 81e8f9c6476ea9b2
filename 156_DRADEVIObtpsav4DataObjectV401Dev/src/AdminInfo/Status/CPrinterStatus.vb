' Holds one printer status as four strings that XmlSerializer reads and writes under the
' DataObjectV401.Device.AdminInfo.Status namespace. StatusByEnum turns the raw State text into an
' EDevicePrinterStatus value, and GetStatusDisplayString uses that value to decide whether Detail
' is shown. Copy and Equals both walk the same four properties, so a new property must be added to
' the constructor, Copy and Equals together.
Option Strict On
Option Explicit On

Imports System.Xml

Namespace AdminInfo.Status
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo.Status")> _
Public Class CPrinterStatus

#Region "Enum"
    ''' <summary>
    ''' Every member except Unknown matches, letter for letter, a State string that StatusByEnum
    ''' recognizes.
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
    ''' Starts as an empty string rather than Nothing, because StatusByEnum and Equals read it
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
    ''' Sets every property to an empty string, so two fresh instances compare equal.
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
    ''' Strings are immutable, so the copy shares no state that a later change to either object
    ''' could alter.
    ''' </summary>
    Public Function Copy() As CPrinterStatus
        Dim objCopy As New CPrinterStatus()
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
    ''' Compares the properties in order with ordinal String.Equals and stops at the first
    ''' difference. The argument and each property of Me must not be Nothing. This overload does not
    ''' override Object.Equals(Object).
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CPrinterStatus) As Boolean
        Dim obj As CPrinterStatus = objInfo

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
    Public ReadOnly Property StatusByEnum() As EDevicePrinterStatus
        Get
            ' Nothing and empty both give Unknown, so a new instance reports Unknown.
            If (myState Is Nothing) OrElse (myState.Equals("")) Then
                Return EDevicePrinterStatus.Unknown
            End If

            ' Any other text, such as "Busy" or "Unknown" itself, falls through to the final
            ' Unknown.
            Select Case myState
                Case "Attention" : Return EDevicePrinterStatus.Attention
                Case "Caution" : Return EDevicePrinterStatus.Caution
                Case "Error1" : Return EDevicePrinterStatus.Error1
                Case "Error2" : Return EDevicePrinterStatus.Error2
                Case "Fatal" : Return EDevicePrinterStatus.Fatal
                Case "NotReady" : Return EDevicePrinterStatus.NotReady
                Case "Ready" : Return EDevicePrinterStatus.Ready
            End Select

            Return EDevicePrinterStatus.Unknown
        End Get
    End Property
    ''' <summary>
    ''' 画面表示用ステータス取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetStatusDisplayString() As String
        ' Only Ready is shown alone. State "Error1" with Detail "Jam" gives "Error1(Jam)", and an
        ' empty Detail gives "Error1()".
        If StatusByEnum = EDevicePrinterStatus.Ready Then
            Return State
        End If

        Return State & "(" & Detail & ")"
    End Function
#End Region
End Class
End Namespace
