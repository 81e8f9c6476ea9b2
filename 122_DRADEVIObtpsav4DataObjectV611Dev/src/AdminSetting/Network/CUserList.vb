' A typed list of SNMP users built on CollectionBase, which adds value copy, positional comparison
' and lookups by access type. The lookups return the first user whose AccessType matches.
' IsSetPassword relies on them finding both a "ReadWrite" and a "ReadOnly" user.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' ユーザーリスト情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="UserList")> _
    Public Class CUserList
        Inherits System.Collections.CollectionBase

#Region " Constructor "
        Public Sub New()
        End Sub
#End Region

#Region " Properties "
        ''' <summary>
        ''' An out-of-range index throws ArgumentOutOfRangeException from the underlying list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CSnmpUser
            Get
                Return DirectCast(List(index), CSnmpUser)
            End Get
            Set(ByVal value As CSnmpUser)
                List(index) = value
            End Set
        End Property
#End Region

#Region " Methods "
        ''' <summary>
        ''' Returns the zero-based position of the added user.
        ''' </summary>
        Public Function Add(ByVal value As CSnmpUser) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CSnmpUser) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSnmpUser)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSnmpUser)
            List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As CSnmpUser) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds a new list from each user's own Copy, keeping the order. A Nothing entry throws
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Copy() As CUserList
            Dim objInfo As New CUserList

            For i As Int32 = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' Nothing gives False. Otherwise the counts must match and users are compared position by
        ''' position, so [A, B] and [B, A] are unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If

            Next

            Return True

        End Function

        ''' <summary>
        ''' Linear scan that returns the first match, or Nothing when no user has that access type.
        ''' </summary>
        Public Function GetItemByAccessType(ByVal _AccessType As String) As CSnmpUser
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).AccessType = _AccessType Then
                    Return Me.Item(i)
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Same scan, returning the position of the first match, or -1 when none matches.
        ''' </summary>
        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).AccessType = _AccessType Then
                    Return i
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Both lookups must succeed: if either access type is missing, reading a flag on Nothing
        ''' throws NullReferenceException. Or evaluates both flags without short-circuiting, and
        ''' either flag set on either user gives True.
        ''' </summary>
        Public Function IsSetPassword() As Boolean
            'ReadWriteへパスワードを設定しているかチェック
            Dim data As CSnmpUser = Me.GetItemByAccessType("ReadWrite")
            If data.IsEnableAuthPassword Or data.IsEnablePrivacyPassword Then
                Return True
            End If

            'ReadOnlyへパスワードを設定しているかチェック
            data = Me.GetItemByAccessType("ReadOnly")
            If data.IsEnableAuthPassword Or data.IsEnablePrivacyPassword Then
                Return True
            End If
            Return False
        End Function
#End Region

    End Class

End Namespace
