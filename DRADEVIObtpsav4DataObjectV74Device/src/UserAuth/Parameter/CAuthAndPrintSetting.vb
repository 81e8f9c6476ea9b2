Imports System
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Authenticate-and-print options held as text. The constants are the values New and
    ''' IsAuthAndPrintEnable write.
    ''' </summary>
    <XmlType(TypeName:="AuthAndPrintSetting")>
    Public Class CAuthAndPrintSetting
        Private myAuthAndPrintEnable As String
        Private myPublicUserJob As String
        Private myAuthAndPrintAction As String
        Private myAuthDefaultAction As String

        Public Const FUNC_COMMON_ON As String = "On"
        Public Const FUNC_COMMON_OFF As String = "Off"

        Public Const PUBLICUSERJOB_Print As String = "Print"
        Public Const PUBLICUSERJOB_Store As String = "Store"

        Public Const AUTHANDPRINTACTION_All As String = "All"
        Public Const AUTHANDPRINTACTION_Single As String = "Single"

        Public Const AUTHDEFAULTACTION_PrintStart As String = "PrintStart"
        Public Const AUTHDEFAULTACTION_PrintAndMainDisplay As String = "PrintAndMainDisplay"
        Public Const AUTHDEFAULTACTION_MainDisplay As String = "MainDisplay"

        Public Property AuthAndPrintEnable() As String
            Get
                Return Me.myAuthAndPrintEnable
            End Get
            Set(ByVal Value As String)
                Me.myAuthAndPrintEnable = Value
            End Set
        End Property

        Public Property PublicUserJob() As String
            Get
                Return Me.myPublicUserJob
            End Get
            Set(ByVal Value As String)
                Me.myPublicUserJob = Value
            End Set
        End Property

        Public Property AuthAndPrintAction() As String
            Get
                Return Me.myAuthAndPrintAction
            End Get
            Set(ByVal Value As String)
                Me.myAuthAndPrintAction = Value
            End Set
        End Property

        Public Property AuthDefaultAction() As String
            Get
                Return Me.myAuthDefaultAction
            End Get
            Set(ByVal Value As String)
                Me.myAuthDefaultAction = Value
            End Set
        End Property

        ''' <summary>
        ''' Every field gets a value, so Copy and Equals find no Nothing on a fresh instance. A
        ''' caller assigning Nothing later makes Equals throw.
        ''' </summary>
        Public Sub New()
            Me.myAuthAndPrintEnable = FUNC_COMMON_OFF
            Me.myPublicUserJob = PUBLICUSERJOB_Print
            Me.myAuthAndPrintAction = AUTHANDPRINTACTION_Single
            Me.myAuthDefaultAction = AUTHDEFAULTACTION_MainDisplay
        End Sub

        Public Function Copy() As CAuthAndPrintSetting
            Dim objNewInstance As New CAuthAndPrintSetting()
            With objNewInstance
                .AuthAndPrintEnable = Me.AuthAndPrintEnable
                .PublicUserJob = Me.PublicUserJob
                .AuthAndPrintAction = Me.AuthAndPrintAction
                .AuthDefaultAction = Me.AuthDefaultAction
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' Exact, case-sensitive comparison of all four fields. "on" and "On" differ here, although
        ''' IsAuthAndPrintEnable treats them alike. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthAndPrintSetting) As Boolean
            With objInfo
                If Me.AuthAndPrintEnable.Equals(.AuthAndPrintEnable) = False Then
                    Return False
                End If
                If Me.PublicUserJob.Equals(.PublicUserJob) = False Then
                    Return False
                End If
                If Me.AuthAndPrintAction.Equals(.AuthAndPrintAction) = False Then
                    Return False
                End If
                If Me.AuthDefaultAction.Equals(.AuthDefaultAction) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Not serialized. A Boolean view over AuthAndPrintEnable.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAuthAndPrintEnable() As Boolean
            Get
                ' Checked first because ToUpper on Nothing would throw.
                If myAuthAndPrintEnable Is Nothing OrElse myAuthAndPrintEnable.Length = 0 Then
                    Return False
                End If
                ' Letter case is ignored, so "on", "ON" and "On" all mean enabled.
                If myAuthAndPrintEnable.ToUpper().Equals(FUNC_COMMON_ON.ToUpper()) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.myAuthAndPrintEnable = FUNC_COMMON_ON
                Else
                    Me.myAuthAndPrintEnable = FUNC_COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
