' Holds device administration data for XML serialization: a typed list of external certificate
' entries and a pair of Ieee8021x status strings. The list wraps CollectionBase, so every access
' goes through its protected List and each stored object is cast back to CExternalCertificateInfo
' on read. The list's Copy and Equals call the Copy and Equals of each element, so both depend on
' the element type providing those methods. The status class keeps its two values as free text;
' its public constants name the texts it is meant to carry, but the setters do not enforce them.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminInfo.ExternalCertificateInfo

Namespace AdminInfo
    <System.Xml.Serialization.XmlType(namespace:="DataObjectV61.Device.AdminInfo")> _
    Public Class CExternalCertificateInfoList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CExternalCertificateInfo
            Get
                ' The cast fails with InvalidCastException if the slot holds another type, and an
                ' index outside 0 to Count-1 throws ArgumentOutOfRangeException.
                Return CType(List(index), CExternalCertificateInfo)
            End Get
            Set(ByVal Value As CExternalCertificateInfo)
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CExternalCertificateInfo) As Integer
            ' Returns the position the item was appended at, for example 0 for the first Add to an
            ' empty list.
            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CExternalCertificateInfo) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CExternalCertificateInfo)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CExternalCertificateInfo)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CExternalCertificateInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' An empty list yields a new empty list, and elements keep their order, so position i of
        ''' the copy comes from position i of this list.
        ''' </summary>
        Public Function Copy() As CExternalCertificateInfoList
            Dim objInfo As New CExternalCertificateInfoList
            Dim i As Integer
            For i = 0 To Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Order matters: the same elements in a different order compare unequal, while two empty
        ''' lists compare equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Count Then
                Return False
            End If

            Dim i As Integer
            For i = 0 To Count - 1
                ' The element of objInfo is the receiver of Equals, so every element of the
                ' argument must be set.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function


    End Class
    ''' <summary>
    ''' TypeName makes the XML serializer write this type as Ieee8021xStatus instead of using the
    ''' class name.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Ieee8021xStatus")> _
    Public Class CIeee8021xStatus

        Private myConnectStatus As String = ""
        Private myAuthenticateStatus As String = ""

        ''' <summary>
        ''' ConnectStatus_Error and AuthenticateStatus_Error hold the same text, so the property
        ''' that holds the value is what tells them apart.
        ''' </summary>
        Public Const ConnectStatus_Connected As String = "Connected"
        Public Const ConnectStatus_Adhoc As String = "Adhoc"
        Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"
        Public Const ConnectStatus_NotConnected As String = "NotConnected"
        Public Const ConnectStatus_DisConnected As String = "DisConnected"
        Public Const ConnectStatus_Error As String = "Error"

        Public Const AuthenticateStatus_Authenticated As String = "Authenticated"
        Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"
        Public Const AuthenticateStatus_Waiting As String = "Waiting"
        Public Const AuthenticateStatus_Disabled As String = "Disabled"
        Public Const AuthenticateStatus_Error As String = "Error"

        Public Property ConnectStatus() As String
            Get
                Return myConnectStatus
            End Get
            Set(ByVal Value As String)
                myConnectStatus = Value
            End Set
        End Property
        Public Property AuthenticateStatus() As String
            Get
                Return myAuthenticateStatus
            End Get
            Set(ByVal Value As String)
                myAuthenticateStatus = Value
            End Set
        End Property
        Public Sub New()
        End Sub

        Public Function Copy() As CIeee8021xStatus
            ' Prepare object to copy
            Dim objInfo As New CIeee8021xStatus
            With objInfo
                '   copy all properties
                .ConnectStatus = Me.ConnectStatus
                .AuthenticateStatus = Me.AuthenticateStatus
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Unlike the list Equals, this method needs objInfo to be set, and this instance's strings
        ''' must not be Nothing because Equals is called on them. The comparison is ordinal and
        ''' case-sensitive, so Connected and connected differ.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean
            ' Check if during copy any change occurred
            With objInfo
                If Not Me.ConnectStatus.Equals(.ConnectStatus) Then Return False
                If Not Me.AuthenticateStatus.Equals(.AuthenticateStatus) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
