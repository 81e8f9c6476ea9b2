' Describes one entry of the key-exchange list: an index, an entered flag stored as Boolean text,
' and encryption and authentication algorithm names. CIkeInfoList copies and compares its items
' through this class's Copy and Equals. It also asks each item's IsEntry to decide whether any
' entry is enabled.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(TypeName:="IkeInfo")>
    Public Class CIkeInfo
        Private myIndex As String = ""
        ''' <summary>
        ''' Holds the flag as "True" or "False" text rather than "On"/"Off", because IsEntry
        ''' converts it with VB's implicit String-to-Boolean conversion.
        ''' </summary>
        Private myEntry As String = "False"
        ''' <summary>
        ''' Both algorithm fields start as "Off"; the constants below name the other texts this
        ''' class defines.
        ''' </summary>
        Private myEncryptionAlgorithm As String = EncryptionAlgorithm_Off
        Private myAuthenticationAlgorithm As String = AuthenticationAlgorithm_Off

#Region "Property"
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property
        Public Property EncryptionAlgorithm() As String
            Get
                Return myEncryptionAlgorithm
            End Get
            Set(ByVal value As String)
                myEncryptionAlgorithm = value
            End Set
        End Property
        Public Property AuthenticationAlgorithm() As String
            Get
                Return myAuthenticationAlgorithm
            End Get
            Set(ByVal value As String)
                myAuthenticationAlgorithm = value
            End Set
        End Property
#End Region

        Public Const EncryptionAlgorithm_Off As String = "Off"
        Public Const EncryptionAlgorithm_DesCbc As String = "Des_Cbc"
        Public Const EncryptionAlgorithm_3DesCbc As String = "3Des_Cbc"
        Public Const AuthenticationAlgorithm_Off As String = "Off"
        Public Const AuthenticationAlgorithm_Md5 As String = "Md5"
        Public Const AuthenticationAlgorithm_Sha1 As String = "Sha1"

#Region "Method"
        Public Function Copy() As CIkeInfo
            Dim obj As New CIkeInfo
            With obj
                .Index = Index
                .Entry = Entry
                .EncryptionAlgorithm = EncryptionAlgorithm
                .AuthenticationAlgorithm = AuthenticationAlgorithm
            End With

            Return obj
        End Function

        ''' <summary>
        ''' objInfo and this instance's four strings must not be Nothing. Checks are ordinal, so an
        ''' Entry of "true" differs from "True" here even though IsEntry reads both as true.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIkeInfo) As Boolean
            With objInfo
                If Not Index.Equals(.Index) Then
                    Return False
                End If
                If Not Entry.Equals(.Entry) Then
                    Return False
                End If
                If Not EncryptionAlgorithm.Equals(.EncryptionAlgorithm) Then
                    Return False
                End If
                If Not AuthenticationAlgorithm.Equals(.AuthenticationAlgorithm) Then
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
                ' Converts the Entry text implicitly. "True" or "False" in any letter case
                ' converts, while text such as "On" cannot be converted to Boolean.
                Return myEntry
            End Get
            Set(ByVal value As Boolean)
                ' Assigning a Boolean to the String field stores "True" or "False", which the
                ' getter converts back.
                myEntry = value
            End Set
        End Property
#End Region

    End Class
End Namespace
