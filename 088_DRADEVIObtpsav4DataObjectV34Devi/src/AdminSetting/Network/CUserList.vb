Namespace AdminSetting.Network
    ''' <summary>
    ''' UserList
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="UserList")> _
Public Class CUserList
        Inherits CollectionBase

        ''' <summary>
        ''' Default constructor
        ''' </summary>
        Public Sub New()
            ' This is a typed list of CSnmpUser over CollectionBase. The Default Item property and
            ' Add are what XmlSerializer uses to read and write the entries.
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Default Property
        ''' </summary>
        ''' <param name="index">array access index</param>
        ''' <value>value</value>
        ''' <returns>parameter value</returns>
        Default Public Property Item(ByVal index As Integer) _
            As Parameter.CSnmpUser
            Get
                ' This throws ArgumentOutOfRangeException when index is below 0 or not less than
                ' Count.
                Item = CType(List(index), Parameter.CSnmpUser)
            End Get
            Set(ByVal Value As Parameter.CSnmpUser)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Add a value to the last
        ''' </summary>
        ''' <param name="value">value</param>
        ''' <returns>item count</returns>
        Public Function Add(ByVal value As Parameter.CSnmpUser) As Integer
            ' Returns the zero-based position where the user was added. For the third user in a
            ' list that had two, it returns 2.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Return the index of the value
        ''' </summary>
        ''' <param name="value">value</param>
        ''' <returns>index</returns>
        Public Function IndexOf(ByVal value As Parameter.CSnmpUser) As Integer
            ' Returns -1 when the user is not in the list.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert a value to the index
        ''' </summary>
        ''' <param name="index">index</param>
        ''' <param name="value">value</param>
        Public Sub Insert(ByVal index As Integer, _
                          ByVal value As Parameter.CSnmpUser)
            ' index may range from 0 to Count. Inserting at Count appends, and a larger index
            ' throws ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove the object
        ''' </summary>
        ''' <param name="value">value</param>
        Public Sub Remove(ByVal value As Parameter.CSnmpUser)
            ' This removes only the first match. CollectionBase throws ArgumentException when the
            ' value is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Contains the object
        ''' </summary>
        ''' <param name="value">value</param>
        ''' <returns>Exists?</returns>
        Public Function Contains(ByVal value As Parameter.CSnmpUser) As _
            Boolean
            Return List.Contains(value)
        End Function


        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>Copied class</returns>
        Public Function Copy() As CUserList
            ' Each user is copied with its own Copy and kept in the same order, so the new list
            ' holds no shared CSnmpUser objects.
            Try
                Dim obj As New CUserList()

                For i As Integer = 0 To Me.Count - 1
                    obj.Add(Me.Item(i).Copy())
                Next

                Return obj
            Finally

            End Try

        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo">target object</param>
        ''' <returns>True/False</returns>
        ''' <remarks>True - equals 
        ''' False - not equal</remarks>
        Public Function Equals(ByVal objInfo As CUserList) As Boolean
            Try
                ' A Nothing target or a different count ends the check before any item is
                ' compared.
                If objInfo Is Nothing Then Return False
                If objInfo.Count <> Me.Count Then Return False

                'Compare each item
                For i As Integer = 0 To Me.Count - 1
                    ' Items are compared position by position, so the same users in a different
                    ' order are not equal.
                    If Not objInfo(i).Equals(Me.Item(i)) Then Return False
                Next

                Return True
            Finally

            End Try
        End Function
        ''' <summary>
        ''' Get item by access type
        ''' </summary>
        Public Function GetItemByAccessType(ByVal _AccessType As String) As Parameter.CSnmpUser

            ' Returns the first user whose AccessType matches, or Nothing when there is none.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).AccessType = _AccessType Then
                    Return Me.Item(i)

                End If
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' Get index by access type
        ''' </summary>
        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer

            ' Returns the position of the first user whose AccessType matches.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).AccessType = _AccessType Then
                    Return i
                End If
            Next

            Return -1
        End Function

        '''<summary>
        ''' at least one of password settings on the Read/Write User or the Read User is enabled.
        '''</summary>
        Public Function IsSetPassword() As Boolean
            ' This expects users with AccessType "ReadWrite" and "ReadOnly" to be present. The
            ' ReadWrite user is checked first. Or evaluates both flags before testing either.
            Dim cUser As Parameter.CSnmpUser = Me.GetItemByAccessType("ReadWrite")
            If cUser.IsEnableAuthPassword Or cUser.IsEnablePrivacyPassword Then
                Return True
            End If
            cUser = Me.GetItemByAccessType("ReadOnly")
            If cUser.IsEnableAuthPassword Or cUser.IsEnablePrivacyPassword Then
                Return True
            End If
            Return False
        End Function

    End Class
End Namespace
