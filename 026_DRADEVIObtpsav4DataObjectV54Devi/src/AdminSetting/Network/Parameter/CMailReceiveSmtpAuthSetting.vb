' Defines one account entry (index, entry flag, user, password and a password-enabled flag) and a
' list of such entries, both serializable with XmlSerializer. Flags are stored as strings for the
' XML and exposed as Booleans through XmlIgnore properties. The list copies deeply by calling each
' entry's Copy and compares element by element through each entry's Equals, so a caller can
' snapshot the list, edit it and test for changes.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(TypeName:="SmtpAuthSetting")> _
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
            ' Assigning a Boolean to this String field stores the text "False", matching the
            ' myEntry default.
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

        ''' <summary>
        ''' Compares all five strings ordinally and stops at the first difference; objInfo and every
        ''' field must be non-Nothing, since their methods are called directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtpAuthSetting) As Boolean
            With CType(objInfo, CMailReceiveSmtpAuthSetting)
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

        <XmlIgnore()> Public Property IsEntry() As Boolean
            Get
                ' Implicit String-to-Boolean conversion: "True" and "False" convert, while text
                ' such as an empty string raises InvalidCastException.
                Return myEntry
            End Get
            Set(ByVal Value As Boolean)
                myEntry = Value
            End Set
        End Property

        <XmlIgnore()> Public Property IsPasswordEnable() As Boolean
            Get
                ' Same conversion as IsEntry, applied to the PasswordEnable text.
                Return myPasswordEnable
            End Get
            Set(ByVal Value As Boolean)
                myPasswordEnable = Value
            End Set
        End Property
    End Class

    <XmlType(TypeName:="SmtpAuthSettingList")> _
    Public Class CMailReceiveSmtpAuthSettingList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Published limit of ten entries; none of this list's own methods check it, so callers
        ''' enforce it.
        ''' </summary>
        Public Const MAX_COUNT As Integer = 10
        Public Sub New()
            MyBase.New()
        End Sub

        Public Default Property Item(ByVal index As Integer) As CMailReceiveSmtpAuthSetting
            Get
                ' The position must lie between 0 and Count - 1, otherwise
                ' ArgumentOutOfRangeException is raised.
                Return CType(MyBase.List.Item(index), CMailReceiveSmtpAuthSetting)
            End Get
            Set(ByVal Value As CMailReceiveSmtpAuthSetting)
                MyBase.List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the position of the new entry; CollectionBase rejects Nothing with
        ''' ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CMailReceiveSmtpAuthSetting) As Integer
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' Uses Object.Equals, which the typed Equals overload does not override, so only the same
        ''' instance is found, not an equal copy; Contains and Remove match the same way, and Remove
        ''' raises ArgumentException when the instance is absent.
        ''' </summary>
        Public Function IndexOf(ByVal value As CMailReceiveSmtpAuthSetting) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CMailReceiveSmtpAuthSetting)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CMailReceiveSmtpAuthSetting)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CMailReceiveSmtpAuthSetting) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' Deep copy: each entry is duplicated with its own Copy, so editing the result leaves this
        ''' list untouched; an empty list yields an empty list.
        ''' </summary>
        Public Function Copy() As CMailReceiveSmtpAuthSettingList
            Dim tmp As New CMailReceiveSmtpAuthSettingList
            Dim intLoop As Integer
            For intLoop = 0 To Me.Count - 1 Step 1
                tmp.Add(Me.Item(intLoop).Copy)
            Next
            Return tmp
        End Function

        ''' <summary>
        ''' Order-sensitive: Nothing or a different Count gives False, otherwise each position is
        ''' compared with the entry Equals. Lists [A, B] and [B, A] are unequal, and two empty lists
        ''' are equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtpAuthSettingList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim intLoop As Integer
            For intLoop = 0 To Me.Count - 1 Step 1
                If objInfo.Item(intLoop).Equals(Me.Item(intLoop)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class
End Namespace
