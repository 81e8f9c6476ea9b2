' Holds three settings as strings that XmlSerializer writes as text, plus two Boolean views that
' read and write the same fields. The constructor sets defaults, Copy clones the values and Equals
' compares them as exact text.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class COverTime
        Private myEnable As String
        Private myPassword As String
        Private myPasswordEnable As String

        Public Property Enable() As String
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set


            Get
                Return Me.myEnable
            End Get

        End Property

        Public Property Password() As String
            Set(ByVal Value As String)
                Me.myPassword = Value
            End Set

            Get
                Return Me.myPassword
            End Get
        End Property

        Public Property PasswordEnable() As String
            Set(ByVal Value As String)
                Me.myPasswordEnable = Value
            End Set

            Get
                Return Me.myPasswordEnable
            End Get
        End Property

        Public Sub New()
            ' Starts as the text "False", which IsEnable reads back as False.
            Me.myEnable = "False"
            Me.myPassword = ""
            ' Implicit conversion turns the Boolean into the text "False", matching Enable's
            ' default spelling.
            Me.myPasswordEnable = False

        End Sub

        Public Function Copy() As COverTime
            Dim objInfo As New COverTime
            With objInfo
                .Enable = Me.Enable
                .Password = Me.Password
                .PasswordEnable = Me.PasswordEnable
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' Comparison is ordinal and case-sensitive: Enable "True" against "true" returns False,
        ''' even though IsEnable reads both as True. objInfo and each of this instance's strings
        ''' must not be Nothing, or a NullReferenceException is raised.
        ''' </summary>
        Public Function Equals(ByVal objInfo As COverTime) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Password.Equals(.Password) Then
                    Return False
                End If
                If Not Me.PasswordEnable.Equals(.PasswordEnable) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Converts on every access: setting True stores "True", and reading text that is neither a
        ''' Boolean word nor a number throws InvalidCastException. XmlIgnore keeps it from
        ''' duplicating Enable in the XML.
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Set(ByVal Value As Boolean)
                Me.myEnable = Value
            End Set


            Get
                Return Me.myEnable
            End Get

        End Property

        ''' <summary>
        ''' Same conversions as IsEnable, applied to the PasswordEnable text.
        ''' </summary>
        <XmlIgnore()> Public Property IsPasswordEnable() As Boolean
            Set(ByVal Value As Boolean)
                Me.myPasswordEnable = Value
            End Set


            Get
                Return Me.myPasswordEnable
            End Get

        End Property


    End Class
End Namespace
