' Typed list of CUserInfo entries built on CollectionBase, with lookups and edit-state queries
' over the whole set. Copy builds a new list from each entry's Copy and also serves as Clone.
' Equals compares entries pairwise by position through CUserInfo.Equals. ItemByAuthNo,
' GetEntryCount, IsError, IsEdited and IsCardIdDuplicate each scan the list from the first entry.
Imports System.Diagnostics.CodeAnalysis
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace UserAuth
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.UserAuth")> _
    Public Class CUserInfoCollection : Inherits CollectionBase : Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Index is zero-based; an index out of range makes the underlying list raise
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal Index As Integer) As CUserInfo
            Get
                Return DirectCast(Me.List(Index), CUserInfo)
            End Get
            Set(ByVal Value As CUserInfo)
                Me.List(Index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the index at which the entry was placed.
        ''' </summary>
        Public Function Add(ByVal value As CUserInfo) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CUserInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal Index As Integer, ByVal value As CUserInfo)
            List.Insert(Index, value)
        End Sub

        Public Sub Remove(ByVal value As CUserInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CUserInfo) As Boolean
            Return List.Contains(value)
        End Function

        <SuppressMessage("Microsoft.Performance", "CA1811")> _
        Public Function Copy() As CUserInfoCollection
            Dim copyobject As CUserInfoCollection
            copyobject = New CUserInfoCollection
            Dim i As Integer
            For i = 0 To Me.Count - 1
                copyobject.Add(Me.Item(i).Copy())
            Next
            Return copyobject
        End Function

        <SuppressMessage("Microsoft.Performance", "CA1811")> _
        Public Function [Equals](ByVal objInfo As CUserInfoCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Returns the first entry whose AuthNo text is numeric and converts to AuthNo, or Nothing
        ''' if no entry matches; entries with non-numeric AuthNo are skipped.
        ''' </summary>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                Dim i As Integer
                For i = 0 To Me.Count - 1
                    If IsNumeric(Me.Item(i).AuthUserSetting.AuthNo) _
                        AndAlso Convert.ToInt32(Me.Item(i).AuthUserSetting.AuthNo) = AuthNo Then
                        Return Me.Item(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Counts only Registered entries. Appended, Modified and Deleted entries, which
        ''' CUserInfo.IsEntry also accepts, are left out.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim count As Integer = 0
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    count += 1
                End If
            Next
            Return count
        End Function

        Public Function IsError() As Boolean
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Me.Item(i).IsError Then Return True
            Next
            Return False
        End Function

        Public Function IsEdited() As Boolean
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If (Me.Item(i).IsEdited) Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Compares CardAuthID exactly with the AuthData of every non-deleted entry except the one
        ''' at listIdx. Returns False at the first match and True when none matches.
        ''' </summary>
        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If i <> listIdx AndAlso Not Me.Item(i).IsDeleted AndAlso Me.Item(i).UserAuthData.AuthData = CardAuthID Then
                    Return False
                End If
            Next
            Return True

        End Function

        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            Return "DataObjectV41"
        End Function

        Function Clone() As Object Implements System.ICloneable.Clone
            Return Copy()
        End Function
        ''' <summary>
        ''' Records only the type; no field values are added to info.
        ''' </summary>
        Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            info.SetType(GetType(CUserInfoCollection))
        End Sub

        Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            Return Count
        End Function

    End Class
End Namespace
