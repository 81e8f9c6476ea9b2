' Holds operator details as three strings, user type, user name and password, in the
' DataObjectV31.Device.Common namespace. All three start empty. Copy duplicates every field, and
' Equals requires each one to match exactly, so two objects for the same user name with different
' passwords are unequal.
Namespace Common
    <System.Xml.Serialization.XmlTypeAttribute(namespace:="DataObjectV31.Device.Common")> _
Public Class CCommonOperatorInf

#Region "Property"
        ''' <summary>
        ''' get or set UserType element
        ''' </summary>
        Private myUserType As String = ""
        Public Property UserType() As String
            Get
                Return myUserType
            End Get
            Set(ByVal value As String)
                myUserType = value
            End Set
        End Property

        ''' <summary>
        ''' get or set UserName element
        ''' </summary>
        Private myUserName As String = ""
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal value As String)
                myUserName = value
            End Set
        End Property

        ''' <summary>
        ''' get or set Password element
        ''' </summary>
        Private myPassword As String = ""
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property
#End Region

#Region "Methods"

        ''' <summary>
        ''' All three strings, password included, are carried over, so the copy can stand in for
        ''' this operator without touching the original.
        ''' </summary>
        Public Function Copy() As CCommonOperatorInf
            Dim ret As CCommonOperatorInf = New CCommonOperatorInf
            With ret
                .UserType = UserType
                .UserName = UserName
                .Password = Password
            End With
            Return ret
        End Function

        '''------------------------------------------------------------------------------
        ''' <summary>
        '''     イコールメソッド.</summary>
        ''' <param name="objInfo">
        '''     比較対象の値オブジェクト</param>
        ''' <returns>
        '''     判定結果</returns>
        '''------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CCommonOperatorInf) As Boolean

            ' Ordinal comparison makes user names case-sensitive here: "Admin" and "admin" give
            ' False. A Nothing argument throws, and the checks run in user type, user name,
            ' password order.
            Dim Obj As CCommonOperatorInf = objInfo

            If Not Me.UserType.Equals(Obj.UserType) Then
                Return False
            End If
            If Not Me.UserName.Equals(Obj.UserName) Then
                Return False
            End If
            If Not Me.Password.Equals(Obj.Password) Then
                Return False
            End If

            Return True
        End Function

#End Region

    End Class
End Namespace
