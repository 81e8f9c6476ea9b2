' Pairs a function code with a text status for one device function and reports whether that status
' is Enable. The status strings and three function codes are public constants for callers to
' compare against. Copy duplicates both fields, and Equals compares both using ordinal,
' case-sensitive string comparison.
Imports System.Xml.Serialization


Namespace AdminInfo.EnableFunctionInfo

    <XmlType(Namespace:="DataObjectV515s.Device.AdminInfo.EnableFunctionInfo")> _
    Public Class CFunctionStatus
        Private myFunctionCode As String = ""
        ''' <summary>
        ''' A new instance reports Unidentifed until a status is assigned, so IsEnable is False by
        ''' default.
        ''' </summary>
        Private myStatus As String = Status_Unidentifed

        Public Const Status_WaitReboot As String = "WaitReboot" '前回指定された状態で目的機能に電源をいれて、起動を待っている状態
        Public Const Status_Enable As String = "Enable"         '機能オン
        Public Const Status_Disable As String = "Disable"       '機能オフ
        Public Const Status_NotSupported As String = "NotSupported" 'サポートされていない
        Public Const Status_Unidentifed As String = "Unidentifed" 'デバイスとお会いできない

        Public Const FunctionCode_FEK1 As String = "LK-101"
        Public Const FunctionCode_FEK2 As String = "LK-102"
        Public Const FunctionCode_FEK3 As String = "LK-103"

        Public Property FunctionCode() As String
            Get
                Return myFunctionCode
            End Get
            Set(ByVal value As String)
                myFunctionCode = value
            End Set
        End Property

        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal value As String)
                myStatus = value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CFunctionStatus
            Dim objNewInfo As New CFunctionStatus

            With objNewInfo
                .FunctionCode = Me.FunctionCode
                .Status = Me.Status
            End With

            Return objNewInfo
        End Function

        ''' <summary>
        ''' FunctionCode is checked before Status; objInfo and this instance's two strings must not
        ''' be Nothing, or an exception is raised.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CFunctionStatus) As Boolean

            With objInfo

                'FunctionCode
                If Me.FunctionCode.Equals(.FunctionCode) = False Then Return False

                'Status
                If Me.Status.Equals(.Status) = False Then Return False

            End With

            Return True
        End Function

        Public ReadOnly Property IsEnable() As Boolean
            Get
                If Me.Status Is Nothing Then Return False

                ' Calling Equals on the constant keeps a Nothing status from raising an exception,
                ' and the match is exact, so "enable" or "Enable " returns False.
                If (Status_Enable.Equals(Me.Status)) Then
                    Return True
                Else
                    Return False

                End If
            End Get
        End Property
    End Class

End Namespace
