' Groups a list of key-exchange entries with an effective-time text and a Diffie-Hellman group
' name for XML serialization. Copy clones the list through CIkeInfoList.Copy, which copies each
' CIkeInfo item, and assigns the two strings. Equals checks the list first, then the two strings.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(TypeName:="Ike")>
    Public Class CIke
        Private myIkeInfoList As New CIkeInfoList
        Private myEffectiveTime As String = "28800"
        ''' <summary>
        ''' Defaults to "Group2". This class names only "Group1" and "Group2", but the setter
        ''' accepts any text.
        ''' </summary>
        Private myDiffieHellmanGroup As String = DiffieHellmanGroup_Group2

#Region "Property"
        Public Property IkeInfoList() As CIkeInfoList
            Get
                Return myIkeInfoList
            End Get
            Set(ByVal value As CIkeInfoList)
                myIkeInfoList = value
            End Set
        End Property

        Public Property EffectiveTime() As String
            Get
                Return myEffectiveTime
            End Get
            Set(ByVal value As String)
                myEffectiveTime = value
            End Set
        End Property

        Public Property DiffieHellmanGroup() As String
            Get
                Return myDiffieHellmanGroup
            End Get
            Set(ByVal value As String)
                myDiffieHellmanGroup = value
            End Set
        End Property
#End Region

        Public Const DiffieHellmanGroup_Group1 As String = "Group1"
        Public Const DiffieHellmanGroup_Group2 As String = "Group2"

#Region "Method"
        Public Function Copy() As CIke
            Dim obj As New CIke
            With obj
                .IkeInfoList = IkeInfoList.Copy
                .EffectiveTime = EffectiveTime
                .DiffieHellmanGroup = DiffieHellmanGroup
            End With

            Return obj
        End Function

        ''' <summary>
        ''' The list check needs the same count and equal items at each index. objInfo must not be
        ''' Nothing, and the string checks are ordinal and case-sensitive.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIke) As Boolean
            With objInfo
                If Not IkeInfoList.Equals(.IkeInfoList) Then
                    Return False
                End If
                If Not EffectiveTime.Equals(.EffectiveTime) Then
                    Return False
                End If
                If Not DiffieHellmanGroup.Equals(.DiffieHellmanGroup) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class

End Namespace
