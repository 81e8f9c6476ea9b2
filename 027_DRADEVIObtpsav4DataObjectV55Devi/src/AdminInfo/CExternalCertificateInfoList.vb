' Keeps two XML-serialized admin data types: a typed list of external certificate info entries and
' a CIeee8021xStatus pair of status strings. The list wraps CollectionBase, so every add, insert
' and indexed read goes through its inner List and casts to the element type. Copy and Equals walk
' the entries in index order and hand each one to the element's own Copy or Equals. The status
' class stores two free strings, and its Copy and Equals copy or compare both in a fixed order,
' stopping at the first difference.
Imports System.Xml.Serialization

Namespace AdminInfo
    '---------------------------------------------------------------
    'クラス名:	CExternalCertificateInfoList
    '---------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV55.Device.AdminInfo")> _
    Public Class CExternalCertificateInfoList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' Reads cast the stored object back to the element type; an index outside 0 to Count - 1
        ''' raises ArgumentOutOfRangeException from the inner list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As ExternalCertificateInfo.CExternalCertificateInfo
            Get
                Return CType(List.Item(index), ExternalCertificateInfo.CExternalCertificateInfo)
            End Get
            Set(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the index where the entry landed, which is the old Count; CollectionBase
        ''' validation rejects Nothing here, in Insert and in the indexed setter with
        ''' ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove match through Object.Equals, not the typed Equals overload,
        ''' so unless the element type overrides Equals(Object) they find only the very same
        ''' instance; IndexOf gives -1 when nothing matches.
        ''' </summary>
        Public Function IndexOf(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' CollectionBase throws ArgumentException when the entry is not in the list, so check
        ''' Contains first when absence is possible.
        ''' </summary>
        Public Sub Remove(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
            Return List.Contains(value)
        End Function

        'コピー
        Public Function Copy() As CExternalCertificateInfoList
            ' Builds a new list from each entry's own Copy in the same order; an empty list gives
            ' an empty copy.
            Dim rtn As New CExternalCertificateInfoList
            Dim FstCnt As Integer

            For FstCnt = 0 To Me.Count - 1
                rtn.Add(Me.Item(FstCnt).Copy)
            Next

            Return rtn
        End Function

        '等しいか
        Public Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean
            Dim i As Integer

            ' A Nothing argument counts as unequal instead of throwing.
            If objInfo Is Nothing Then
                Return False
            End If

            ' Differing lengths end the comparison before any entry is touched, e.g. 2 entries
            ' against 3 gives False at once.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i = 0 To Me.Count - 1
                ' Entries are paired by index only, so the same entries in another order compare
                ' unequal.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class

    '---------------------------------------------------------------
    'クラス名:	CIeee8021xStatus
    '---------------------------------------------------------------
    <XmlType(TypeName:="Ieee8021xStatus")> _
    Public Class CIeee8021xStatus
        'ConnectStatus
        Public Const ConnectStatus_Connected As String = "Connected"
        Public Const ConnectStatus_Adhoc As String = "Adhoc"
        Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"
        Public Const ConnectStatus_NotConnected As String = "NotConnected"
        Public Const ConnectStatus_DisConnected As String = "DisConnected"
        Public Const ConnectStatus_Error As String = "Error"

        'AuthenticateStatus
        Public Const AuthenticateStatus_Authenticated As String = "Authenticated"
        Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"
        Public Const AuthenticateStatus_Waiting As String = "Waiting"
        Public Const AuthenticateStatus_Disabled As String = "Disabled"
        Public Const AuthenticateStatus_Error As String = "Error"

        ''' <summary>
        ''' Both start as empty strings, not Nothing, so Copy and Equals work on a fresh instance;
        ''' the properties accept any text and are never checked against the constants above, which
        ''' both use the value "Error".
        ''' </summary>
        Private myConnectStatus As String = ""
        Private myAuthenticateStatus As String = ""

        '----------------------------------------------------------------------
        'プロパティ設定
        '----------------------------------------------------------------------
        Public Property ConnectStatus() As String
            Get
                Return myConnectStatus
            End Get
            Set(ByVal value As String)
                myConnectStatus = value
            End Set
        End Property

        Public Property AuthenticateStatus() As String
            Get
                Return myAuthenticateStatus
            End Get
            Set(ByVal value As String)
                myAuthenticateStatus = value
            End Set
        End Property

        '----------------------------------------------------------------------
        Public Function Copy() As CIeee8021xStatus
            ' Strings are immutable, so assigning them yields an instance independent of this one.
            Dim rtn As New CIeee8021xStatus

            With rtn
                .ConnectStatus = ConnectStatus
                .AuthenticateStatus = AuthenticateStatus
            End With

            Return rtn

        End Function

        Public Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean
            ' objInfo must not be Nothing, or the member access inside With throws
            ' NullReferenceException; comparison is ordinal and case-sensitive, so "error" and
            ' "Error" differ.
            With objInfo
                'ConnectStatus
                If ConnectStatus.Equals(.ConnectStatus) = False Then
                    Return False
                End If
                'AuthenticateStatus
                If AuthenticateStatus.Equals(.AuthenticateStatus) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class
End Namespace
