' Keeps an ordered list of SNMP user objects on top of CollectionBase, with typed wrappers for the
' usual list calls. Users are found by their AccessType text, and the first match wins.
' IsSetPassword uses that lookup for the "ReadWrite" and "ReadOnly" users. Copy and Equals go
' through the items by position and hand each one to the item's own Copy or Equals.
Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.Network")> _
    Public Class CUserList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As Parameter.CSnmpUser
            Get
                ' CType throws InvalidCastException if something other than a CSnmpUser was stored
                ' through the untyped IList view of the collection.
                Return CType(List(index), Parameter.CSnmpUser)
            End Get
            Set(ByVal Value As Parameter.CSnmpUser)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CSnmpUser) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As Parameter.CSnmpUser) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CSnmpUser)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CSnmpUser)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CSnmpUser) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CUserList

            'Create Instance
            Dim objCopy As New CUserList

            ' When Count is 0 the loop does not run and an empty list is returned.
            For index As Integer = 0 To Me.Count - 1
                objCopy.Add(Me.Item(index).Copy)
            Next

            Return objCopy

        End Function

        ''' <summary>
        ''' Order matters: the same users in a different order compare as unequal, while two empty
        ''' lists compare as equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserList) As Boolean

            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Me.Count Then Return False

            For index As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(index).Equals(Me.Item(index)) Then Return False
            Next

            Return True

        End Function

        Public Function GetItemByAccessType(ByVal _AccessType As String) As Parameter.CSnmpUser

            For index As Integer = 0 To Me.Count - 1
                ' Uses a plain = comparison; with duplicates only the earliest user is returned,
                ' and Nothing comes back when none matches.
                If Me.Item(index).AccessType = _AccessType Then
                    Return Me.Item(index)
                End If
            Next

            Return Nothing

        End Function

        ''' <summary>
        ''' Returns -1 when no user matches. With duplicate access types the first index wins.
        ''' </summary>
        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer

            For index As Integer = 0 To Me.Count - 1
                If Me.Item(index).AccessType = _AccessType Then
                    Return index
                End If
            Next

            ' Returns -1 when no user matches.
            Return -1

        End Function

        ''' <summary>
        ''' The list must hold both a "ReadWrite" and a "ReadOnly" user. If one is missing,
        ''' GetItemByAccessType returns Nothing and the property access throws
        ''' NullReferenceException. Or evaluates both flags, and any enabled auth or privacy
        ''' password on either user gives True.
        ''' </summary>
        Public Function IsSetPassword() As Boolean
            Dim objUser As Parameter.CSnmpUser

            objUser = GetItemByAccessType("ReadWrite")
            If objUser.IsEnableAuthPassword Or objUser.IsEnablePrivacyPassword Then
                Return True
            End If

            objUser = GetItemByAccessType("ReadOnly")
            If objUser.IsEnableAuthPassword Or objUser.IsEnablePrivacyPassword Then
                Return True
            End If

            Return False
        End Function
    End Class
End Namespace
