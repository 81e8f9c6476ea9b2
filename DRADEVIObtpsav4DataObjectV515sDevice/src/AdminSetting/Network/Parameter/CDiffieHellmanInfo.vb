Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' Holds one Diffie-Hellman group entry. Index starts as "1", while the Index fields of
    ''' CAutoConfig and CCommunity start as "".
    ''' </summary>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CDiffieHellmanInfo
        ''' <summary>
        ''' Serial number
        ''' </summary>
        ''' <remarks></remarks>
        Private myIndex As String = "1"

        ''' <summary>
        ''' Serial number
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal strIndex As String)
                Me.myIndex = strIndex
            End Set
        End Property

        ''' <summary>
        ''' Value of DiffieHellman Group Off
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DiffieHellmanGroup_OFF As String = "Off"
        ''' <summary>
        ''' Value of DiffieHellman Group Group1
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DiffieHellmanGroup_Group1 As String = "Group1"
        ''' <summary>
        ''' Value of DiffieHellman Group Group2
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DiffieHellmanGroup_Group2 As String = "Group2"
        ''' <summary>
        ''' Value of DiffieHellman Group Group5
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DiffieHellmanGroup_Group5 As String = "Group5"
        ''' <summary>
        ''' Value of DiffieHellman Group Group14
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DiffieHellmanGroup_Group14 As String = "Group14"

        ''' <summary>
        ''' DiffieHellman Group
        ''' </summary>
        ''' <remarks></remarks>
        Private myDiffieHellmanGroup As String = DiffieHellmanGroup_OFF

        ''' <summary>
        ''' DiffieHellman Group
        ''' </summary>
        ''' <value>CString(AdminSetting.Network.Parameter.CDiffieHellmanInfo.DiffieHellmanGroup)</value>
        ''' <remarks></remarks>
        Public Property DiffieHellmanGroup() As String
            Get
                Return Me.myDiffieHellmanGroup
            End Get
            Set(ByVal strDiffieHellmanGroup As String)
                ' Any text is accepted. The DiffieHellmanGroup_* constants list the values this
                ' class names, and nothing here rejects other text.
                Me.myDiffieHellmanGroup = strDiffieHellmanGroup
            End Set
        End Property

        ''' <summary>
        ''' Copy Function
        ''' </summary>
        ''' <returns>CDiffieHellmanInfo</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDiffieHellmanInfo
            Dim objInfo As New CDiffieHellmanInfo
            With objInfo
                .Index = Me.Index
                .DiffieHellmanGroup = Me.DiffieHellmanGroup
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Equals Function
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True:Same, False:Not same</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDiffieHellmanInfo) As Boolean
            With objInfo
                ' objInfo must not be Nothing. Both fields are compared ordinally and
                ' case-sensitively, so "group2" does not equal DiffieHellmanGroup_Group2.
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                If Not Me.DiffieHellmanGroup.Equals(.DiffieHellmanGroup) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
