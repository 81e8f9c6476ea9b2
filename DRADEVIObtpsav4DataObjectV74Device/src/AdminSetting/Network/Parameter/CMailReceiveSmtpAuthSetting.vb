' Holds one SMTP authentication account entry as text fields (index, entry flag, user, password,
' password-enable flag) in a form XmlSerializer can write, with Boolean views of the two flags
' left out of the XML. Copy builds an independent instance field by field, and Equals compares all
' five strings; the list class calls both for each entry it holds. A new instance starts with
' Entry and PasswordEnable set to the text "False".
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CMailReceiveSmtpAuthSetting
        Private myIndex As String
        Private myEntry As String
        Private myUser As String
        Private myPassword As String
        Private myPasswordEnable As String

        Public Sub New()
            myIndex = ""
            myEntry = "False"
            myUser = ""
            myPassword = ""
            ' False is a Boolean literal assigned to a String field, so implicit conversion stores
            ' the text "False", the same default as myEntry.
            myPasswordEnable = False
        End Sub

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal value As String)
                myPasswordEnable = value
            End Set
        End Property

        Public Function Copy() As CMailReceiveSmtpAuthSetting
            Dim tmp As New CMailReceiveSmtpAuthSetting
            With tmp
                .Index = Me.Index
                .Entry = Me.Entry
                .User = Me.User
                .Password = Me.Password
                .PasswordEnable = Me.PasswordEnable
            End With
            Return tmp
        End Function

        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtpAuthSetting) As Boolean
            With CType(objInfo, CMailReceiveSmtpAuthSetting)
                ' Each comparison is String.Equals, which is ordinal and case-sensitive, so
                ' "false" and "False" differ; objInfo and every field on both sides must be
                ' non-Nothing, or the call throws.
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.Entry.Equals(.Entry) = False Then
                    Return False
                End If
                If Me.User.Equals(.User) = False Then
                    Return False
                End If
                If Me.Password.Equals(.Password) = False Then
                    Return False
                End If
                If Me.PasswordEnable.Equals(.PasswordEnable) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Reads the Entry text through VB string-to-Boolean conversion: "True" and "False"
        ''' convert, numeric text converts with zero as False, and any other text throws
        ''' InvalidCastException. Setting it stores "True" or "False".
        ''' </summary>
        <XmlIgnore()> Public Property IsEntry() As Boolean
            Get
                Return myEntry
            End Get
            Set(ByVal Value As Boolean)
                myEntry = Value
            End Set
        End Property

        ''' <summary>
        ''' Uses the same conversion as IsEntry, applied to the PasswordEnable text; IsSetPassword
        ''' on the authentication class reads this view for each entry.
        ''' </summary>
        <XmlIgnore()> Public Property IsPasswordEnable() As Boolean
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal Value As Boolean)
                myPasswordEnable = Value
            End Set
        End Property
    End Class

End Namespace
