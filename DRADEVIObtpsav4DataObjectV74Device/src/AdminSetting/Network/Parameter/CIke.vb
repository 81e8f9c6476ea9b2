Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' Ikeêßå‰ññèÓïÒ
    ''' </summary>
    <XmlTypeAttribute(TypeName:="Ike")> _
    Public Class CIke

        Private myIkeInfoList As New CIkeInfoList   'Ikeêßå‰ññèÓïÒÉäÉXÉg
        ''' <summary>
        ''' EffectiveTime is stored as text, and the setter does not parse or range-check it.
        ''' </summary>
        Private myEffectiveTime As String = "28800"    'SAêßå‰ññÇÃóLå¯ä‘
        ''' <summary>
        ''' DiffieHellmanGroup defaults to Group2. The setter accepts any text, not only the two
        ''' constants.
        ''' </summary>
        Private myDiffieHellmanGroup As String = DiffieHellmanGroup_Group2   'Diffie-HellmanÉOÉãÅ[Év
        Public Const DiffieHellmanGroup_Group1 As String = "Group1"
        Public Const DiffieHellmanGroup_Group2 As String = "Group2"
        '=========================================================
        ' ÉvÉçÉpÉeÉB
        '=========================================================

        ''' <summary>Ikeêßå‰ññèÓïÒÉäÉXÉg</summary>
        Public Property IkeInfoList() As CIkeInfoList
            Get
                Return myIkeInfoList
            End Get
            Set(ByVal Value As CIkeInfoList)
                myIkeInfoList = Value
            End Set
        End Property

        ''' <summary>SAêßå‰ññÇÃóLå¯ä‘</summary>
        Public Property EffectiveTime() As String
            Get
                Return myEffectiveTime
            End Get
            Set(ByVal Value As String)
                myEffectiveTime = Value
            End Set
        End Property

        ''' <summary>Diffie-HellmanÉOÉãÅ[Év</summary>
        Public Property [DiffieHellmanGroup]() As String
            Get
                Return myDiffieHellmanGroup
            End Get
            Set(ByVal Value As String)
                myDiffieHellmanGroup = Value
            End Set
        End Property

        '=========================================================
        ' ÉRÉìÉXÉgÉâÉNÉ^
        '=========================================================
        Public Sub New()
        End Sub

        Public Function Copy() As CIke
            Dim objInfo As New CIke

            With objInfo
                ' This uses the list's own Copy instead of assigning the reference. IkeInfoList
                ' must not be Nothing here.
                .IkeInfoList = IkeInfoList.Copy
                .EffectiveTime = EffectiveTime
                .DiffieHellmanGroup = DiffieHellmanGroup
            End With

            Return objInfo

        End Function

        Public Function Equals(ByVal objInfo As CIke) As Boolean
            With CType(objInfo, CIke)

                ' This delegates to the list's Equals. objInfo, both lists and the string fields
                ' must not be Nothing. The string fields are compared ordinally.
                If IkeInfoList.Equals(.IkeInfoList) = False Then Return False
                If EffectiveTime.Equals(.EffectiveTime) = False Then Return False
                If DiffieHellmanGroup.Equals(.DiffieHellmanGroup) = False Then Return False
            End With

            Return True

        End Function

    End Class

End Namespace
