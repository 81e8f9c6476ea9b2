' Defines two XML-serializable types: a typed CollectionBase list of external certificate entries,
' and a status object for IEEE 802.1X holding a connection state and an authentication state. The
' list forwards indexing, adding, inserting, removing and searching to the underlying list, and it
' copies and compares element by element in index order. The status object holds both states as
' plain strings, and named constants list the values it is expected to carry, though the setters
' accept any text. Both types offer a Copy that builds a new instance and a typed Equals that
' returns False at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.ExternalCertificateInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Certificate
Namespace AdminInfo

#Region "CExternalCertificateInfoList Class"
    ''' <summary>
    ''' 外部認証に関するコレクションクラスです
    ''' </summary>
    <XmlType(Namespace:="DataObjectV41.Device.AdminInfo")>
    Public Class CExternalCertificateInfoList
        Inherits CollectionBase

#Region "Constructor"
#End Region

#Region "Property"
        ''' <summary>
        ''' 外部認証に関連するプロパティ
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value>外部認証に関するクラス</value>
        ''' <returns>外部認証に関連するクラス</returns>
        Public Default Property Item(ByVal index As Integer) As CExternalCertificateInfo
            Get
                ' CType throws InvalidCastException for a stored object of another type, and an
                ' index outside 0 to Count - 1 raises ArgumentOutOfRangeException.
                Return CType(List(index), CExternalCertificateInfo)
            End Get
            Set(ByVal value As CExternalCertificateInfo)
                List(index) = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' コレクションに外部認証に関するクラスを追加する処理を持つメソッド
        ''' </summary>
        ''' <param name="value">外部認証に関するクラス</param>
        ''' <returns>追加位置のインデックス</returns>
        Public Function Add(ByVal value As CExternalCertificateInfo) As Integer
            ' Returns the index at which the entry was appended, which equals the Count before the
            ' call.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 外部認証に関するクラスの位置を返す処理を持つメソッド
        ''' </summary>
        ''' <param name="value">外部認証に関するクラス</param>
        ''' <returns>インデックス</returns>
        Public Function IndexOf(ByVal value As CExternalCertificateInfo) As Integer
            ' The underlying list matches through Object.Equals(Object), not through a typed
            ' Equals overload, and returns -1 when no entry matches.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 外部認証に関するクラス内に要素を挿入する処理を持つメソッド
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <param name="value">外部認証に関するクラス</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CExternalCertificateInfo)
            ' The index may equal Count to append at the end; any value outside 0 to Count raises
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 外部認証に関するクラスからオブジェクトの最初の一致を削除する処理を持つメソッド
        ''' </summary>
        ''' <param name="value">外部認証に関するクラス</param>
        Public Sub Remove(ByVal value As CExternalCertificateInfo)
            ' Only the first matching entry is removed, and an entry that is not present is
            ' silently ignored.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 外部認証に関するクラスに特定の値が含まれるかを調べる処理を持つメソッド
        ''' </summary>
        ''' <param name="value">外部認証に関するクラス</param>
        ''' <returns>True/False</returns>
        Public Function Contains(ByVal value As CExternalCertificateInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' 外部認証に関するコレクションクラスのコピーを作成する処理を持つメソッドです
        ''' </summary>
        ''' <returns>外部認証に関するコレクションクラス</returns>
        Public Function Copy() As CExternalCertificateInfoList

            Dim resCopy As New CExternalCertificateInfoList

            For Count As Integer = 0 To Me.Count - 1

                ' Each element supplies its own copy and they are added in index order, so entry
                ' order is preserved; an empty list gives an empty copy.
                resCopy.Add(Me(Count).Copy)

            Next

            Return resCopy
        End Function

        ''' <summary>
        ''' 外部認証に関するコレクションクラスの比較を行う処理を持つメソッドです
        ''' </summary>
        ''' <param name="objInfo">外部認証に関するコレクションクラス</param>
        ''' <returns>True/False</returns>
        Public Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean

            ' Nothing compares as unequal instead of raising an error.
            If objInfo Is Nothing Then

                Return False

            End If


            ' Lists of different lengths are unequal without any element being examined.
            If objInfo.Count <> Me.Count Then

                Return False

            Else

                For count As Integer = 0 To Me.Count - 1

                    With objInfo

                        ' Comparison is by position, so equal entries held in a different order
                        ' make the lists unequal.
                        If Not .Item(count).Equals(Me(count)) Then

                            Return False

                        End If

                    End With

                Next

            End If

            Return True
        End Function
#End Region

    End Class
#End Region

#Region "Ieee8021X Class"
    ''' <summary>
    ''' IEEE 802.1x に関する状態クラス
    ''' </summary>
    ''' <remarks>IEEE 802.1x の接続状態、認証状態に関するクラス</remarks>
    <XmlType(TypeName:="Ieee8021xStatus")>
    Public Class CIeee8021xStatus

#Region "Field"
        ''' <summary>
        ''' ネットワーク接続状態
        ''' </summary>
        Private myConnectStatus As String = ""

        ''' <summary>
        ''' 認証状態
        ''' </summary>
        Private myAuthenticateStatus As String = ""
#End Region

#Region "Constractor"


#End Region

#Region "Method"

#Region "Copy"
        ''' <summary>
        ''' IEEE 802.1x に関する状態クラスのコピーを作成する処理を持つメソッドです
        ''' </summary>
        ''' <returns>IEEE 802.1x に関するコピー</returns>
        Public Function Copy() As CIeee8021xStatus

            ' The copy receives the same two strings; since strings are immutable, it is
            ' independent of this instance.
            Dim resCopy As New CIeee8021xStatus

            With resCopy
                .ConnectStatus = Me.ConnectStatus
                .AuthenticateStatus = Me.AuthenticateStatus
            End With

            Return resCopy
        End Function
#End Region

#Region "Compare"
        ''' <summary>
        ''' IEEE 802.1x に関する状態クラスの比較を行う処理を持つメソッドです
        ''' </summary>
        ''' <param name="objInfo">IEEE 802.1x に関するクラス</param>
        ''' <returns>True/False</returns>
        Public Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean
            ' No Nothing check is made on the argument, so Equals(Nothing) raises
            ' NullReferenceException.
            With objInfo
                ' Ordinal and case-sensitive, so "connected" does not equal
                ' ConnectStatus_Connected; a mismatch here returns False before AuthenticateStatus
                ' is checked.
                If Not Me.ConnectStatus.Equals(.ConnectStatus) Then
                    Return False
                End If
                If Not Me.AuthenticateStatus.Equals(.AuthenticateStatus) Then
                    Return False
                End If

            End With

            Return True
        End Function

#End Region

#End Region

#Region "Property"
        ''' <summary>
        ''' Connection state text; the ConnectStatus_ constants list the expected values, but the
        ''' setter stores any string unchecked.
        ''' </summary>
        Public Property ConnectStatus() As String
            Get
                Return myConnectStatus
            End Get
            Set(ByVal value As String)
                myConnectStatus = value
            End Set
        End Property

        ''' <summary>
        ''' Authentication state text; the AuthenticateStatus_ constants list the expected values,
        ''' and nothing ties this value to ConnectStatus.
        ''' </summary>
        Public Property AuthenticateStatus() As String
            Get
                Return myAuthenticateStatus
            End Get
            Set(ByVal value As String)
                myAuthenticateStatus = value
            End Set
        End Property
#End Region

#Region "Const"

        ' <summary>
        ' ネットワーク接続状態
        ' </summary>
        Public Const ConnectStatus_Connected As String = "Connected"
        ''' <summary>
        ''' Each connection constant's value is the text after its ConnectStatus_ prefix, so callers
        ''' can compare the property directly against these names with exact spelling and case.
        ''' </summary>
        Public Const ConnectStatus_Adhoc As String = "Adhoc"
        Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"
        Public Const ConnectStatus_NotConnected As String = "NotConnected"
        Public Const ConnectStatus_DisConnected As String = "DisConnected"
        ''' <summary>
        ''' This text is the same as AuthenticateStatus_Error, so "Error" alone does not say which
        ''' state failed; only the property holding it does.
        ''' </summary>
        Public Const ConnectStatus_Error As String = "Error"

#End Region


#Region "Const"
        ' <summary>
        ' 認証状態
        ' </summary>
        Public Const AuthenticateStatus_Authenticated As String = "Authenticated"
        ''' <summary>
        ''' The authentication constants follow the same rule: each value is the text after the
        ''' AuthenticateStatus_ prefix, spelled exactly as written, and Equals compares against them
        ''' case-sensitively.
        ''' </summary>
        Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"
        Public Const AuthenticateStatus_Waiting As String = "Waiting"
        Public Const AuthenticateStatus_Disabled As String = "Disabled"
        Public Const AuthenticateStatus_Error As String = "Error"
#End Region

    End Class
#End Region

End Namespace
