' CollectionBase of CDiffieHellmanInfo entries with typed access, element-wise Copy and positional
' Equals. CDiffieHellman owns one instance, and MAX_COUNT publishes a limit of four entries.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
   Public Class CDiffieHellmanList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Add and Insert do not check this limit. Code that must stay within four entries has to
        ''' compare Count against it before adding.
        ''' </summary>
        Public Const MAX_COUNT As Integer = 4

        Default Public Property Item(ByVal index As Integer) As CDiffieHellmanInfo
            Get
                Return CType(List.Item(index), CDiffieHellmanInfo)
            End Get
            Set(ByVal Value As CDiffieHellmanInfo)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CDiffieHellmanInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove go through Object.Equals(Object), which CDiffieHellmanInfo
        ''' does not override. They therefore find only the same instance, not an equal-valued copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CDiffieHellmanInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CDiffieHellmanInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CDiffieHellmanInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CDiffieHellmanInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Each entry is cloned through CDiffieHellmanInfo.Copy, so the result shares no entry
        ''' objects with this list.
        ''' </summary>
        Public Function Copy() As CDiffieHellmanList
            Dim objList As New CDiffieHellmanList()
            For num As Integer = 0 To Count - 1
                objList.Add(Item(num).Copy())
            Next
            Return objList
        End Function

        ''' <summary>
        ''' Positional comparison: [Group1, Group2] against [Group2, Group1] is unequal. Both the
        ''' Index and the group of each pair must match.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDiffieHellmanList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If Not (objInfo.Count = Count) Then
                Return False
            End If
            For num As Integer = 0 To Count - 1
                If objInfo.Item(num).Equals(Item(num)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class
End Namespace
