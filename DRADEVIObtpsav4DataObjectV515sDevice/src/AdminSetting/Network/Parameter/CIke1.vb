' Holds one set of key-exchange settings as XML-serializable values: an On/Off entry flag,
' encryption and ESP authentication choices held in child objects, an effective-time text, a
' Diffie-Hellman group name and a negotiation mode. Copy assigns the four strings and takes the
' two child objects from their own Copy methods. Equals compares all six members in declaration
' order and stops at the first difference. IsEntry presents Entry as a Boolean that XML skips.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(TypeName:="Ike1")>
    Public Class CIke1
        ''' <summary>
        ''' Only the exact text "On" counts as entered; a new instance starts as "Off".
        ''' </summary>
        Private myEntry As String = COMMON_OFF
        Private myEncryptionAlgorithmInfo As New CEncryptionAlgorithmInfo
        Private myEspAuthAlgorithmInfo As New CEspAuthAlgorithmInfo
        Private myEffectiveTime As String = "600"
        ''' <summary>
        ''' Starts as "Group1". The DiffieHellmanGroup constants below list the names this class
        ''' defines, though the setter takes any text.
        ''' </summary>
        Private myDiffieHellmanGroup As String = DiffieHellmanGroup_Group1
        ''' <summary>
        ''' Starts as COMMON_OFF ("Off"). The NegotiationMode constants name "Main" and
        ''' "Aggressive", and the setter accepts any text.
        ''' </summary>
        Private myNegotiationMode As String = COMMON_OFF

#Region "Property"
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        Public Property EncryptionAlgorithmInfo() As CEncryptionAlgorithmInfo
            Get
                Return myEncryptionAlgorithmInfo
            End Get
            Set(ByVal value As CEncryptionAlgorithmInfo)
                myEncryptionAlgorithmInfo = value
            End Set
        End Property

        Public Property EspAuthAlgorithmInfo() As CEspAuthAlgorithmInfo
            Get
                Return myEspAuthAlgorithmInfo
            End Get
            Set(ByVal value As CEspAuthAlgorithmInfo)
                myEspAuthAlgorithmInfo = value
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

        Public Property NegotiationMode() As String
            Get
                Return myNegotiationMode
            End Get
            Set(ByVal value As String)
                myNegotiationMode = value
            End Set
        End Property
#End Region

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' Group names are plain text compared exactly by Equals, so "group14" would not match
        ''' "Group14".
        ''' </summary>
        Public Const DiffieHellmanGroup_Group1 As String = "Group1"
        Public Const DiffieHellmanGroup_Group2 As String = "Group2"
        Public Const DiffieHellmanGroup_Group5 As String = "Group5"
        Public Const DiffieHellmanGroup_Group14 As String = "Group14"
        Public Const DiffieHellmanGroup_Group15 As String = "Group15"
        Public Const DiffieHellmanGroup_Group16 As String = "Group16"
        Public Const DiffieHellmanGroup_Group17 As String = "Group17"
        Public Const DiffieHellmanGroup_Group18 As String = "Group18"
        Public Const DiffieHellmanGroup_Group19 As String = "Group19"
        Public Const DiffieHellmanGroup_Group20 As String = "Group20"
        Public Const DiffieHellmanGroup_Group21 As String = "Group21"
        Public Const DiffieHellmanGroup_Group22 As String = "Group22"
        Public Const DiffieHellmanGroup_Group23 As String = "Group23"
        Public Const DiffieHellmanGroup_Group24 As String = "Group24"
        Public Const NegotiationMode_Main As String = "Main"
        Public Const NegotiationMode_Aggressive As String = "Aggressive"


#Region "Method"
        ''' <summary>
        ''' Strings are assigned directly since they are immutable. The encryption and ESP child
        ''' objects come from their own Copy methods, so the result holds what those methods return
        ''' rather than this instance's objects.
        ''' </summary>
        Public Function Copy() As CIke1
            Dim obj As New CIke1
            With obj
                .Entry = Entry
                .EncryptionAlgorithmInfo = EncryptionAlgorithmInfo.Copy
                .EspAuthAlgorithmInfo = EspAuthAlgorithmInfo.Copy
                .EffectiveTime = EffectiveTime
                .DiffieHellmanGroup = DiffieHellmanGroup
                .NegotiationMode = NegotiationMode
            End With

            Return obj
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and none of this instance's six members may be Nothing,
        ''' because each check calls Equals on them. The first mismatch returns False without
        ''' looking at later members.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIke1) As Boolean
            With objInfo
                If Not Entry.Equals(.Entry) Then
                    Return False
                End If
                If Not EncryptionAlgorithmInfo.Equals(.EncryptionAlgorithmInfo) Then
                    Return False
                End If
                If Not EspAuthAlgorithmInfo.Equals(.EspAuthAlgorithmInfo) Then
                    Return False
                End If
                If Not EffectiveTime.Equals(.EffectiveTime) Then
                    Return False
                End If
                If Not DiffieHellmanGroup.Equals(.DiffieHellmanGroup) Then
                    Return False
                End If
                If Not NegotiationMode.Equals(.NegotiationMode) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

#Region "Method(IsEntry)"
        <XmlIgnore()>
        Public Property IsEntry() As Boolean
            Get
                ' A null or empty Entry is written back as "Off" before testing, so merely reading
                ' IsEntry can change Entry and later Equals results. For example, an Entry of ""
                ' becomes "Off".
                If String.IsNullOrEmpty(myEntry) Then
                    myEntry = COMMON_OFF
                End If
                If myEntry = COMMON_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes one of the two constants, so any other text in Entry is replaced.
                If value = True Then
                    myEntry = COMMON_ON
                Else
                    myEntry = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
