' Aggregates the settings serialized under the Ipsec element: an On/Off Enable text plus eight
' child objects, from Ike through IpsecError. Each child is created by its field initializer, so a
' new instance can be navigated without null checks unless a setter later stores Nothing. Copy
' builds a new instance from each child's own Copy. Equals compares Enable and then each child in
' a fixed order, stopping at the first difference. IsEnable gives a Boolean view of Enable that
' XML skips.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(TypeName:="Ipsec")>
    Public Class CIpsec

#Region "Field"
        ''' <summary>
        ''' Enabled by default: a new instance starts with Enable set to "On".
        ''' </summary>
        Private myEnable As String = Enable_On

        'Internet Key Exchange(ISAKMP)
        Private myIke As New CIke
        'Internet Key Exchange(ISAKMP) Phase1
        Private myIke1 As New CIke1
        'Internet Key Exchange(ISAKMP) Phase2
        Private myIke2 As New CIke2

        'Security Association
        Private myIpsecSa As New CIpsecSa

        Private myCorrespondencePartAddress As New CCorrespondencePartAddress
        Private myProtocolAssign As New CProtocolAssign
        Private myIpsecPolicy As New CIpsecPolicy

        Private myIpsecError As New CIpsecError

#End Region

#Region "Property"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Excluded from XML, so a deserialized instance keeps the new CIke created by the field
        ''' initializer. Copy and Equals below still include it.
        ''' </summary>
        <XmlIgnore()>
        Public Property Ike() As CIke
            Get
                Return myIke
            End Get
            Set(ByVal value As CIke)
                myIke = value
            End Set
        End Property

        Public Property Ike1() As CIke1
            Get
                Return myIke1
            End Get
            Set(ByVal value As CIke1)
                myIke1 = value
            End Set
        End Property

        Public Property Ike2() As CIke2
            Get
                Return myIke2
            End Get
            Set(ByVal value As CIke2)
                myIke2 = value
            End Set
        End Property

        Public Property IpsecSa() As CIpsecSa
            Get
                Return myIpsecSa
            End Get
            Set(ByVal value As CIpsecSa)
                myIpsecSa = value
            End Set
        End Property

        Public Property CorrespondencePartAddress() As CCorrespondencePartAddress
            Get
                Return myCorrespondencePartAddress
            End Get
            Set(ByVal value As CCorrespondencePartAddress)
                myCorrespondencePartAddress = value
            End Set
        End Property

        Public Property ProtocolAssign() As CProtocolAssign
            Get
                Return myProtocolAssign
            End Get
            Set(ByVal value As CProtocolAssign)
                myProtocolAssign = value
            End Set
        End Property

        Public Property IpsecPolicy() As CIpsecPolicy
            Get
                Return myIpsecPolicy
            End Get
            Set(ByVal value As CIpsecPolicy)
                myIpsecPolicy = value
            End Set
        End Property

        Public Property IpsecError() As CIpsecError
            Get
                Return myIpsecError
            End Get
            Set(ByVal value As CIpsecError)
                myIpsecError = value
            End Set
        End Property

#End Region

        Private Const Enable_On As String = "On"
        Private Const Enable_Off As String = "Off"

#Region "Method"
        ''' <summary>
        ''' Enable is a string and is assigned directly. Every child is replaced by the result of
        ''' its own Copy, so the new instance receives whatever those methods return rather than
        ''' this instance's child objects.
        ''' </summary>
        Public Function Copy() As CIpsec
            Dim cpy As New CIpsec

            With cpy
                .Enable = Enable
                ' Ike is copied even though XML skips it, so an in-memory copy keeps its
                ' key-exchange list, effective time and group name.
                .Ike = Ike.Copy
                .Ike1 = Ike1.Copy()
                .Ike2 = Ike2.Copy()

                .IpsecSa = IpsecSa.Copy()
                .CorrespondencePartAddress = CorrespondencePartAddress.Copy
                .ProtocolAssign = ProtocolAssign.Copy
                .IpsecPolicy = IpsecPolicy.Copy
                .IpsecError = IpsecError.Copy
            End With

            Return cpy
        End Function

        ''' <summary>
        ''' objInfo and every member of this instance must not be Nothing, because each check calls
        ''' Equals on them. The first mismatch returns False, so later children are not compared.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIpsec) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If

                ' Ike is not serialized, so an object read back from XML can differ here from the
                ' one written if Ike was changed before writing.
                If Not Ike.Equals(.Ike) Then
                    Return False
                End If
                If Not Ike1.Equals(.Ike1) Then
                    Return False
                End If
                If Not Ike2.Equals(.Ike2) Then
                    Return False
                End If
                If Not IpsecSa.Equals(.IpsecSa) Then
                    Return False
                End If
                If Not CorrespondencePartAddress.Equals(.CorrespondencePartAddress) Then
                    Return False
                End If
                If Not ProtocolAssign.Equals(.ProtocolAssign) Then
                    Return False
                End If
                If Not IpsecPolicy.Equals(.IpsecPolicy) Then
                    Return False
                End If
                If Not IpsecError.Equals(.IpsecError) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

#Region "Method(IsEnable)"
        <XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "On" reads as true. A null or empty Enable is not rewritten;
                ' it simply reads as false.
                If myEnable = Enable_On Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes one of the two private constants, so after this setter Enable holds "On"
                ' or "Off".
                If value = True Then
                    myEnable = Enable_On
                Else
                    myEnable = Enable_Off
                End If
            End Set
        End Property
#End Region
    End Class

End Namespace
