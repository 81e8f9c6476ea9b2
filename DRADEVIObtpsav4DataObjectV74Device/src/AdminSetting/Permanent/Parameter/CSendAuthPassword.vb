Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Send Auth Password Setting of PermanentDataSet
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSendAuthPassword

        ''' <summary>
        ''' Enable holds "On" or "Off". Password is plain text and defaults to "".
        ''' </summary>
        Private myEnable As String
        Private myPassword As String

        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        ' <summary>
        ' Enable in Send Auth Password Setting
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ' <summary>
        ' Password in Send Auth Password Setting
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal value As String)
                Me.myPassword = value
            End Set
        End Property

        ' <summary>
        ' Constructor
        ' </summary>
        ' <remarks></remarks>
        Public Sub New()
            MyBase.New()
            Me.myEnable = COMMON_OFF
            ' Non-Nothing defaults let Equals call String.Equals on both fields.
            Me.myPassword = ""
        End Sub

        ' <summary>
        ' Copy this instance of CSendAuthPassword to the new instance of CSendAuthPassword.
        ' </summary>
        ' <returns>the new instance of CSendAuthPassword.</returns>
        ' <remarks></remarks>
        Public Function Copy() As CSendAuthPassword
            Dim objNew As New CSendAuthPassword
            With objNew
                .Enable = Me.Enable
                ' The password text is copied along with the flag.
                .Password = Me.Password
            End With
            Return objNew
        End Function

        'functions
        '-----------------------------------------------------------------------
        ' NAME  : Equals
        ' FUNC  : Comparing this instance of the CSendAuthPassword 
        '         with CSendAuthPassword instances at the same time
        '-----------------------------------------------------------------------
        ' Argument: comparison object CSendAuthPassword instance
        ' Return  : True=equal False=not equal
        '-----------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CSendAuthPassword) As Boolean
            With objInfo
                ' Both the flag and the password must match exactly. objInfo must not be Nothing.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False

            End With

            Return True
        End Function

        ' <summary>
        ' Compare value of Enable with "On" or "Off".
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The VB = operator treats Nothing as "", so both read as False. Unlike the other
                ' records, the field is left unchanged on read.
                If Me.myEnable = "" Then
                    Return False
                End If

                ' Only the exact text "On" is True.
                If Me.myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myEnable = COMMON_ON
                Else
                    Me.myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
