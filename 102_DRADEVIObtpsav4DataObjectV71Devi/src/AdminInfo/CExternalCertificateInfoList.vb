' Holds two serializable data objects: a typed list of external certificate records built on
' CollectionBase, and an object holding a connection status string and an authentication status
' string. Both keep the same contract. Copy builds an independent object, either by copying each
' field or, for the list, by calling Copy on every element. A typed Equals overload compares
' content field by field or position by position. The XmlType attributes fix the XML namespace or
' type name the serializer uses, so renaming the classes does not change their XML form.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.ExternalCertificateInfo
Namespace AdminInfo
    <Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo")> Public Class CExternalCertificateInfoList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' Typed access over the inner untyped list: a read casts back to CExternalCertificateInfo,
        ''' and an index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CExternalCertificateInfo
            Get
                Return CType(List(index), CExternalCertificateInfo)
            End Get
            Set(ByVal value As CExternalCertificateInfo)
                List(index) = value
            End Set
        End Property
        ''' <summary>
        ''' Returns the zero-based position where the item was placed. CollectionBase rejects
        ''' Nothing with ArgumentNullException, here and in Insert and the indexer setter, so every
        ''' stored element is non-null and Copy and Equals can call members on it.
        ''' </summary>
        Public Function Add(ByVal value As CExternalCertificateInfo) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' IndexOf, Contains and Remove go through the untyped list, which matches with
        ''' Object.Equals(Object), not with the typed Equals overload of the element class.
        ''' </summary>
        Public Function IndexOf(ByVal value As CExternalCertificateInfo) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CExternalCertificateInfo)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' Removing an item that is not in the list throws ArgumentException instead of doing
        ''' nothing.
        ''' </summary>
        Public Sub Remove(ByVal value As CExternalCertificateInfo)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CExternalCertificateInfo) As Boolean
            Return List.Contains(value)
        End Function
        ''' <summary>
        ''' オブジェクトのコピーを作成します。
        ''' </summary>
        ''' <returns>オブジェクトのコピー</returns>
        Public Function Copy() As CExternalCertificateInfoList
            ' Deep copy: each element is copied through its own Copy and added in the same order,
            ' so the new list can be changed without touching this one; an empty list yields an
            ' empty copy.
            Dim objCopy As New CExternalCertificateInfoList
            For i As Integer = 0 To Count - 1
                objCopy.Add(Item(i).Copy)
            Next
            Return objCopy
        End Function
        ''' <summary>
        ''' 指定されたオブジェクトの内容と比較します。
        ''' </summary>
        ''' <returns>内容が等しい場合 True それ以外の場合 False</returns>
        Public Overloads Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean
            ' Nothing counts as unequal rather than throwing.
            If (objInfo Is Nothing) Then
                Return False
            End If
            ' Lists of different length differ. Lists of equal length are compared position by
            ' position, so the same elements in another order are unequal, and two empty lists are
            ' equal.
            If (objInfo.Count <> Count) Then
                Return False
            End If
            For i As Integer = 0 To Count - 1
                ' The argument's element is asked to compare itself with this list's element at
                ' the same index, and the first mismatch ends the loop.
                If (objInfo.Item(i).Equals(Item(i)) = False) Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class
    ''' <summary>
    ''' Carries two free-form status strings, both starting empty; the constants name known values,
    ''' but the setters accept any text without checking.
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="Ieee8021xStatus")> Public Class CIeee8021xStatus
        Private myConnectStatus As String = ""
        Public Const ConnectStatus_Connected As String = "Connected"
        Public Const ConnectStatus_Adhoc As String = "Adhoc"
        Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"
        Public Const ConnectStatus_NotConnected As String = "NotConnected"
        Public Const ConnectStatus_DisConnected As String = "DisConnected"
        Public Const ConnectStatus_Error As String = "Error"
        ''' <summary>
        ''' 接続状態を取得
        ''' </summary>
        Public Property ConnectStatus() As String
            Get
                Return myConnectStatus
            End Get
            Set(ByVal Value As String)
                myConnectStatus = Value
            End Set
        End Property
        Private myAuthenticateStatus As String = ""
        Public Const AuthenticateStatus_Authenticated As String = "Authenticated"
        Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"
        Public Const AuthenticateStatus_Waiting As String = "Waiting"
        Public Const AuthenticateStatus_Disabled As String = "Disabled"
        ''' <summary>
        ''' ConnectStatus_Error and AuthenticateStatus_Error share the text "Error", so the value
        ''' alone does not tell which property it came from.
        ''' </summary>
        Public Const AuthenticateStatus_Error As String = "Error"
        ''' <summary>
        ''' 認証状態を取得
        ''' </summary>
        Public Property AuthenticateStatus() As String
            Get
                Return myAuthenticateStatus
            End Get
            Set(ByVal Value As String)
                myAuthenticateStatus = Value
            End Set
        End Property
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' オブジェクトのコピーを作成します。
        ''' </summary>
        ''' <returns>オブジェクトのコピー</returns>
        Public Function Copy() As CIeee8021xStatus
            ' Strings are immutable, so copying the references gives an independent object.
            Dim objCopy As New CIeee8021xStatus
            With objCopy
                .ConnectStatus = ConnectStatus
                .AuthenticateStatus = AuthenticateStatus
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 内容が等しいかどうか
        ''' </summary>
        ''' <returns>内容が等しい場合 True それ以外の場合 False</returns>
        Public Overloads Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean
            ' Both comparisons use String.Equals, which is ordinal and case-sensitive, so
            ' "connected" does not equal ConnectStatus_Connected. A Nothing argument, or a
            ' property set to Nothing, throws NullReferenceException.
            With objInfo
                If (ConnectStatus.Equals(.ConnectStatus) = False) Then
                    Return False
                End If
                If (AuthenticateStatus.Equals(.AuthenticateStatus) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
