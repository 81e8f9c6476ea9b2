' Holds four text values named Host, User, Password and Folder as an XML-serializable record, with
' Copy, field-by-field Equals, SetDefault and GetKeyString. Every field starts as "" and
' SetDefault puts back the same values, so a fresh instance and a reset one compare equal. Copy
' and Equals go through the public properties, while SetDefault and GetKeyString read and write
' the private fields directly. Both paths see the same values because the properties add no logic.
Imports System.Text

Namespace Address.Parameter

    ''' <summary>
    ''' CSmbMode
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> Public Class CSmbMode

#Region "private member"
        ''' <summary>
        ''' All four fields start as "" rather than Nothing. That keeps the instance String.Equals
        ''' calls in Equals from hitting a null reference unless a setter stores Nothing.
        ''' </summary>
        Private myHost As String = ""
        Private myUser As String = ""
        Private myPassword As String = ""
        Private myFolder As String = ""
#End Region 'private member
#Region "functions of property"
        ''' <summary>
        ''' Hostプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Host() As String
            Get
                Return myHost
            End Get
            Set(ByVal value As String)
                myHost = value
            End Set
        End Property

        ''' <summary>
        ''' Userプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property

        ''' <summary>
        ''' Passwordプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        ''' <summary>
        ''' Folderプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Folder() As String
            Get
                Return myFolder
            End Get
            Set(ByVal value As String)
                myFolder = value
            End Set
        End Property
#End Region 'functions of property

#Region "conts"
#End Region 'conts

#Region "functions of method"
        ''' <summary>
        ''' new
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSmbMode
            ' Strings are immutable, so copying each reference gives the new object values that
            ' later assignments to this one can't reach.
            Dim mySmbMode As New CSmbMode()
            With mySmbMode
                .Host = Host
                .User = User
                .Password = Password
                .Folder = Folder
            End With
            Return mySmbMode
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSmbMode) As Boolean
            ' Comparison is ordinal and case-sensitive, field by field in the order Host, User,
            ' Password, Folder, and returns False at the first difference. A Nothing argument
            ' throws NullReferenceException at the first member access.
            With objInfo
                If Host.Equals(.Host) = False Then
                    Return False
                End If

                If User.Equals(.User) = False Then
                    Return False
                End If

                If Password.Equals(.Password) = False Then
                    Return False
                End If

                If Folder.Equals(.Folder) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
        Public Sub SetDefault()
            myHost = ""
            myUser = ""
            myPassword = ""
            myFolder = ""
        End Sub

        ''' <summary>
        ''' Joins Host, Folder, User and Password in that order, each followed by CRLF, which is not
        ''' the order the properties are declared in. For example, "srv", "share", "u", "p" gives
        ''' "srv\r\nshare\r\nu\r\np\r\n", and a default instance gives four CRLF pairs only.
        ''' </summary>
        Public Function GetKeyString() As String
            Dim myBuilder As New StringBuilder
            myBuilder.Append(myHost)
            myBuilder.Append(vbCrLf)
            myBuilder.Append(myFolder)
            myBuilder.Append(vbCrLf)
            myBuilder.Append(myUser)
            myBuilder.Append(vbCrLf)
            myBuilder.Append(myPassword)
            myBuilder.Append(vbCrLf)
            Return myBuilder.ToString()
        End Function
#End Region 'functions of method
#Region "private function"
#End Region 'private function
    End Class 'CSmbMode

End Namespace
