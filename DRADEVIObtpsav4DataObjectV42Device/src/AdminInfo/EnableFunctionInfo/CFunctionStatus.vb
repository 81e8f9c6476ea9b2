' Pairs a function code with a status word and reports whether that status means enabled. The
' Status_ constants are the status words the class knows, and the FunctionCode_ constants are
' codes that callers can compare FunctionCode against. The class checks neither value, so any
' string can be stored.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.EnableFunctionInfo
    '■Class内容：機能ステイタスクラス
    '-------------------------------------------------------------------------------
    <XmlType(TypeName:="FunctionStatus")> _
    Public Class CFunctionStatus
        ''' <summary>
        ''' IsEnable responds only to Status_Enable. The other words here matter only to code that
        ''' compares Status itself.
        ''' </summary>
        Public Const Status_WaitReboot As String = "WaitReboot"
        Public Const Status_Enable As String = "Enable"
        Public Const Status_Disable As String = "Disable"
        Public Const Status_NotSupported As String = "NotSupported"
        Public Const Status_Unidentifed As String = "Unidentifed"

        Public Const FunctionCode_FEK1 As String = "LK-101"
        Public Const FunctionCode_FEK2 As String = "LK-102"
        Public Const FunctionCode_FEK3 As String = "LK-103"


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

        Public Sub New()
            myFunctionCode = ""
            ' A new object starts as Status_Unidentifed, so IsEnable is False until a status is
            ' assigned.
            myStatus = Status_Unidentifed
        End Sub

        Public Function Copy() As CFunctionStatus
            Dim obj As CFunctionStatus = New CFunctionStatus()
            With obj
                .FunctionCode = Me.FunctionCode
                .Status = Me.Status
            End With

            Return obj
        End Function

        ''' <summary>
        ''' Compares FunctionCode and then Status ordinally. Both of this object's strings and the
        ''' argument must be non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFunctionStatus) As Boolean

            With objInfo
                If (Not Me.FunctionCode.Equals(.FunctionCode)) Then
                    Return False
                End If
                If (Not Me.Status.Equals(.Status)) Then
                    Return False
                End If
            End With
            Return True
        End Function

        '■機能のEnable check
        '-------------------------------------------------------------------------------
        Public ReadOnly Property IsEnable() As Boolean
            Get
                If (Me.Status Is Nothing) Then
                    Return False
                End If

                ' The comparison is ordinal and case-sensitive. Only the exact word "Enable" gives
                ' True; "enable", "WaitReboot" and "NotSupported" all give False.
                If (Status_Enable.Equals(Me.Status)) Then
                    Return True
                End If

                Return False
            End Get
        End Property
    End Class
End Namespace
