' Pairs a function code with a textual status and offers IsEnable as a Boolean view of that
' status. The Status_* and FunctionCode_* constants supply the string values callers compare
' against. Copy and Equals treat the two strings as the whole state.
Namespace AdminInfo.EnableFunctionInfo
<System.Xml.Serialization.XmlType(TypeName:="FunctionStatus")> _
Public Class CFunctionStatus

    Private myFunctionCode As String
    Public Property FunctionCode() As String
        Get
            Return myFunctionCode
        End Get
        Set(ByVal Value As String)
            myFunctionCode = Value
        End Set
    End Property

    Private myStatus As String

    Public Property Status() As String
        Get
            Return myStatus
        End Get
        Set(ByVal Value As String)
            myStatus = Value
        End Set
    End Property

    Public Const Status_WaitReboot As String = "WaitReboot"
    Public Const Status_Enable As String = "Enable"
    Public Const Status_Disable As String = "Disable"
    Public Const Status_NotSupported As String = "NotSupported"
    Public Const Status_Unidentifed As String = "Unidentifed"

    Public Const FunctionCode_FEK1 As String = "LK-101"
    Public Const FunctionCode_FEK2 As String = "LK-102"
    Public Const FunctionCode_FEK3 As String = "LK-103"

    Public Sub New()
        myFunctionCode = ""
        ' A new instance starts as Status_Unidentifed rather than empty, so IsEnable is False
        ' until a status is set.
        myStatus = Status_Unidentifed
    End Sub

    Public Function Copy() As CFunctionStatus
        Dim objInfo As New CFunctionStatus
        With objInfo
            .FunctionCode = FunctionCode
            .Status = Status
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Compares both strings ordinally and case-sensitively; a Nothing argument or a Nothing field
    ''' throws.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CFunctionStatus) As Boolean
        With objInfo
            If Not (FunctionCode.Equals(.FunctionCode)) Then
                Return False
            ElseIf Not (Status.Equals(.Status)) Then
                Return False
            End If
        End With
        Return True
    End Function


    Public ReadOnly Property IsEnable() As Boolean
        Get
            If (Me.Status Is Nothing) Then
                Return False
            End If
            ' Only the exact string "Enable" counts; "enable", Status_WaitReboot and every other
            ' value give False.
            If CFunctionStatus.Status_Enable.Equals(Me.Status) Then
                Return True
            End If

            Return False
        End Get
    End Property
End Class
End Namespace
