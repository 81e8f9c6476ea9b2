Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace AdminInfo.EnableFunctionInfo
    ''' <summary>
    ''' [M] Machine Information Table
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="FunctionStatus")>
    Public Class CFunctionStatus

#Region "Member"
        ''' <summary>
        ''' [M] Function Code
        ''' </summary>
        ''' <remarks></remarks>
        Private myFunctionCode As String = ""

        ''' <summary>
        ''' [M] Function Status
        ''' </summary>
        ''' <remarks></remarks>
        Private myStatus As String = Status_Unidentifed

#End Region ' Member

#Region "Constructor"

        Public Sub New()
            MyBase.New()
        End Sub

#End Region ' Constructor

#Region "Const"

        ''' <summary>
        ''' Status is compared as exact, case-sensitive text against these values, so their
        ''' spelling, including Status_Unidentifed, must match what is stored. A new object starts
        ''' as Status_Unidentifed.
        ''' </summary>
        Public Const Status_WaitReboot As String = "WaitReboot"
        Public Const Status_Enable As String = "Enable"
        Public Const Status_Disable As String = "Disable"
        Public Const Status_NotSupported As String = "NotSupported"
        Public Const Status_Unidentifed As String = "Unidentifed"
#End Region ' Const

#Region "Property"

        ''' <summary>
        ''' Function Code
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FunctionCode() As String
            Get
                Return myFunctionCode
            End Get
            Set(ByVal value As String)
                myFunctionCode = value
            End Set
        End Property

        ''' <summary>
        ''' Status
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal value As String)
                myStatus = value
            End Set
        End Property

#End Region ' Property

#Region "Method"
        ''' <summary>
        ''' Make a copy of this object
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFunctionStatus
            ' Both fields are strings, so this field-by-field copy shares no mutable state with
            ' the original.
            Dim theNew As New CFunctionStatus
            With theNew
                .FunctionCode = FunctionCode
                .Status = Status
            End With
            Return theNew
        End Function

        ''' <summary>
        ''' Check object value is equal.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFunctionStatus) As Boolean
            ' objInfo must not be Nothing, and neither object's FunctionCode or Status may be
            ' Nothing, because Equals is called on them.
            With objInfo

                If FunctionCode.Equals(.FunctionCode) = False Then
                    Return False
                End If

                If Status.Equals(.Status) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

#End Region ' Method

#Region "Const Value of Status and Function Code"

        ''' <summary>
        ''' These are plain labels for FunctionCode; nothing in this class checks FunctionCode
        ''' against them.
        ''' </summary>
        Public Const FunctionCode_FEK1 As String = "LK-101"

        Public Const FunctionCode_FEK2 As String = "LK-102"

        Public Const FunctionCode_FEK3 As String = "LK-103"

        ''' <summary>
        ''' If Status is Enable = true
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property IsEnable As Boolean
            Get
                ' A Nothing Status gives False. Only the exact text "Enable" gives True, so
                ' "enable" or Status_WaitReboot both read as not enabled.
                If Status Is Nothing = True Then
                    Return False
                End If
                If Status_Enable.Equals(Status) Then
                    Return True
                End If
                Return False

            End Get
        End Property

#End Region ' Const Value of Status and Function Code


    End Class

End Namespace
