' Wraps one CDiffieHellmanList, created empty in the constructor, and forwards Copy and Equals to
' that list. The list's entries are CDiffieHellmanInfo records compared in order.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
   Public Class CDiffieHellman
        Private myDiffieHellmanList As CDiffieHellmanList
        Public Property DiffieHellmanList() As CDiffieHellmanList
            Get
                Return myDiffieHellmanList
            End Get
            Set(ByVal Value As CDiffieHellmanList)
                myDiffieHellmanList = Value
            End Set
        End Property

        Public Sub New()
            myDiffieHellmanList = New CDiffieHellmanList()
        End Sub

        Public Function Copy() As CDiffieHellman
            Dim objInfo As New CDiffieHellman()
            With objInfo
                ' CDiffieHellmanList.Copy builds a new list of copied entries, so edits to one
                ' object's entries leave the other unchanged.
                .DiffieHellmanList = DiffieHellmanList.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. A Nothing list on objInfo makes CDiffieHellmanList.Equals
        ''' return False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDiffieHellman) As Boolean
            With objInfo
                If Not (DiffieHellmanList.Equals(.DiffieHellmanList)) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
