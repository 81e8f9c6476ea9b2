' Holds one block of key-exchange settings for XML: an On/Off Entry text, an effective-time text
' and three child objects for encryption, ESP authentication and Diffie-Hellman. Copy and Equals
' work through the same five members in declaration order, and Equals returns False at the first
' difference. IsEntry is a Boolean view of Entry that XML skips.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(TypeName:="Ike2")>
    Public Class CIke2
        ''' <summary>
        ''' Only the exact text "On" makes IsEntry true; a new instance starts as "Off".
        ''' </summary>
        Private myEntry As String = COMMON_OFF
        Private myEncryptionAlgorithmInfo As New CEncryptionAlgorithmInfo
        Private myEspAuthAlgorithmInfo As New CEspAuthAlgorithmInfo
        Private myEffectiveTime As String = "600"
        Private myDiffieHellman As New CDiffieHellman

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

        Public Property DiffieHellman() As CDiffieHellman
            Get
                Return myDiffieHellman
            End Get
            Set(ByVal value As CDiffieHellman)
                myDiffieHellman = value
            End Set
        End Property
#End Region

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#Region "Method"
        ''' <summary>
        ''' The strings are assigned directly because strings are immutable. The three child objects
        ''' go through their own Copy methods, so the result holds what those methods return rather
        ''' than this instance's child objects.
        ''' </summary>
        Public Function Copy() As CIke2
            Dim obj As New CIke2
            With obj
                .Entry = Entry
                .EncryptionAlgorithmInfo = EncryptionAlgorithmInfo.Copy
                .EspAuthAlgorithmInfo = EspAuthAlgorithmInfo.Copy
                .EffectiveTime = EffectiveTime
                .DiffieHellman = DiffieHellman.Copy()
            End With

            Return obj
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and neither may any member of this instance, since each
        ''' check calls Equals on it. Text checks are ordinal and case-sensitive, so an Entry of
        ''' "on" does not equal "On".
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIke2) As Boolean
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
                If Not DiffieHellman.Equals(.DiffieHellman) Then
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
                ' Reading has a side effect: a null or empty Entry is stored back as "Off" before
                ' the test. For example, an Entry of "" reads as false, and afterwards Entry
                ' returns "Off".
                If String.IsNullOrEmpty(myEntry) Then
                    myEntry = COMMON_OFF
                End If
                If myEntry = COMMON_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes one of the two constants, so any other text held in Entry is replaced by
                ' "On" or "Off".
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
