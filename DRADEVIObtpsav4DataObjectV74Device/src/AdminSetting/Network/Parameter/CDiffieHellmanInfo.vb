' One indexed group entry holding an Index string and a group name taken from the public
' constants, with value copy and ordinal comparison. New entries start as index "1" with the group
' "Off".
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
   Public Class CDiffieHellmanInfo
        ''' <summary>
        ''' Stored as a string and defaulting to "1". Nothing here ties it to the entry's position
        ''' in CDiffieHellmanList.
        ''' </summary>
        Private myIndex As String
        Private myDiffieHellmanGroup As String

        ''' <summary>
        ''' These are the accepted values for DiffieHellmanGroup. The setter does not check against
        ''' them, so any string can be stored.
        ''' </summary>
        Public Const DiffieHellmanGroup_OFF As String = "Off"
        Public Const DiffieHellmanGroup_Group1 As String = "Group1"
        Public Const DiffieHellmanGroup_Group2 As String = "Group2"
        Public Const DiffieHellmanGroup_Group5 As String = "Group5"
        Public Const DiffieHellmanGroup_Group14 As String = "Group14"

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        Public Property DiffieHellmanGroup() As String
            Get
                Return myDiffieHellmanGroup
            End Get
            Set(ByVal Value As String)
                myDiffieHellmanGroup = Value
            End Set
        End Property

        Public Sub New()
            myIndex = "1"
            myDiffieHellmanGroup = DiffieHellmanGroup_OFF
        End Sub

        Public Function Copy() As CDiffieHellmanInfo
            Dim objInfo As New CDiffieHellmanInfo()
            With objInfo
                .Index = Index
                .DiffieHellmanGroup = DiffieHellmanGroup
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Both fields must match ordinally, so "Group14" against "group14" is unequal. This method
        ''' does not override Object.Equals(Object), so collections still match entries by
        ''' reference.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDiffieHellmanInfo) As Boolean
            With objInfo
                If Index.Equals(.Index) = False Then
                    Return False
                End If
                If DiffieHellmanGroup.Equals(.DiffieHellmanGroup) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
