' Supplies a typed collection of CAbbr entries plus three small setting classes. CAbbrCollection
' keeps entries in insertion order on CollectionBase and offers counting by edit state and send
' mode, lookup by AbbrNo, whole-collection error and edit checks, and a count of entries carrying
' certificate data. It implements ICopyPastable through VersionKey, DataCount, Clone and
' GetObjectData. CAddressConfiguration and CCopyConfiguration hold string settings that start
' empty, and CDefulatAddressSetting holds three job objects created at construction. Every class
' copies through Copy and compares through a typed Equals that stops at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common

Namespace Address
#Region "CAbbrCollection"
    ''' <summary>
    ''' CAbbrCollection
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    <Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.Address")> _
    Public Class CAbbrCollection
        Inherits CollectionBase
        Implements v2.DataObject.ICopyPastable

#Region "Constant"
        ''' <summary>
        ''' Public limit of 2000; none of the methods in this class compare Count with it.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000
#End Region

#Region " Method/Property "
        ''' <summary>
        ''' Default property.  Returns a AbbrInfo for a given index.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As CAbbr
            Get
                ' The index must lie in 0 to Count-1, otherwise the inner list raises
                ' ArgumentOutOfRangeException.
                Return DirectCast(List.Item(index), CAbbr)
            End Get
            Set(ByVal Value As CAbbr)
                List.Item(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' Add an abbr object to the collection.
        ''' </summary>
        Public Function Add(ByVal value As CAbbr) As Integer
            ' The inner list rejects Nothing, which lets the loops below call members on each
            ' element without checks; the return value is the new entry's index.
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' Get the index in the collection of a specific abbr object.
        ''' </summary>
        Public Function IndexOf(ByVal value As CAbbr) As Integer
            ' Returns -1 when the entry is absent; whether matching is by reference depends on how
            ' CAbbr implements Object.Equals.
            Return List.IndexOf(value)
        End Function
        ''' <summary>
        ''' Insert an abbr object into the collection at a specific point.
        ''' Items above it will slide up one.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' Remove the specified CAbbr object from the collection.
        ''' </summary>
        Public Sub Remove(ByVal value As CAbbr)
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' Return true if the collection contains the specified object, 
        ''' otherwise false.
        ''' </summary>
        Public Overloads Function Contains(ByVal value As CAbbr) As Boolean
            Return (List.Contains(value))
        End Function
        ''' <summary>
        ''' 現在オブジェクトをコピー
        ''' </summary>
        Public Overloads Function Copy() As CAbbrCollection
            ' Builds the new collection in the same order from each entry's Copy.
            Dim tmp As New CAbbrCollection

            For ii As Integer = 0 To Count - 1
                tmp.Add(Me(ii).Copy)
            Next

            Return tmp
        End Function

        ''' <summary>
        ''' A Nothing argument or a different Count returns False before any entry is compared.
        ''' After that, entries are compared pairwise by position, so the same entries in another
        ''' order are unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Count Then
                Return False
            End If
            For ii As Integer = 0 To Count - 1
                If Not objInfo(ii).Equals(Me(ii)) Then
                    Return False
                End If
            Next
            ' True 
            Return True
        End Function

        ''' <summary>
        ''' エントリー数を返却
        ''' </summary>
        Public Function GetEntryCount() As Integer
            ' Counts only entries whose EditFlag is Registered, leaving out entries in any other
            ' edit state; for five entries of which three are Registered, the result is 3.
            Dim ret As Integer = 0

            For ii As Integer = 0 To Count - 1
                If Me(ii).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    ret += 1
                End If
            Next

            Return ret
        End Function

        ''' <summary>
        ''' エントリー数を返却
        ''' </summary>
        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            ' A Nothing or empty mode returns 0 without scanning, even when Registered entries
            ' have an empty SendMode.
            If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then
                Return 0
            End If

            Dim ret As Integer = 0

            ' AndAlso reads SendConfiguration.AddressInfo only for Registered entries, so those
            ' entries must have both set. SendMode is compared with String.Equals, which is
            ' ordinal and case-sensitive, and a Nothing SendMode simply does not match.
            For ii As Integer = 0 To Count - 1
                'ここだけ追加
                If Me(ii).EditFlag = CEnumDefine.EEditFlag.Registered AndAlso _
                    CountSendMode.Equals(Me(ii).SendConfiguration.AddressInfo.SendMode) Then
                    ret += 1
                End If
            Next

            Return ret

        End Function

        ''' <summary>
        ''' アドレスグループの設定にエラーがあるか否か
        ''' </summary>
        Public Function IsError() As Boolean
            ' Returns on the first entry reporting an error; an empty collection reports no error.
            For ii As Integer = 0 To Count - 1
                If Me(ii).IsError Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' アドレスグループの設定に編集があるか否か
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Same early exit as IsError: the first edited entry makes the result True, and an
            ' empty collection gives False.
            For ii As Integer = 0 To Count - 1
                If Me(ii).IsEdited Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' アドレスグループ番号を用いてアドレス帳を検索
        ''' </summary>
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                ' Linear search that returns the first entry whose AbbrNo equals key, so with
                ' duplicate numbers the later entries are never found. key must not be Nothing,
                ' and an unmatched key gives Nothing, which callers must check.
                For ii As Integer = 0 To Count - 1
                    If key.Equals(Me(ii).AbbrNo) Then
                        Return Me(ii)
                    End If
                Next

                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' アドレス番号を用いてアドレス帳を検索 (EditFlag を問わず全件が対象)
        ''' </summary>
        Public ReadOnly Property ItemByAbbrNoIncludeOmitting(ByVal key As String) As CAbbr
            Get
                ' Gives exactly the ItemByAbbrNo result, since that search also scans every entry
                ' without looking at EditFlag.
                Return ItemByAbbrNo(key)
            End Get
        End Property

        ''' <summary>
        ''' バージョン情報を返却する(v.2.6.0.xxx)
        ''' </summary>
        Public Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey
            ' Fixed key matching the DataObjectV64s namespace that the types here are serialized
            ' under.
            Return "DataObjectV64s"
        End Function

        ''' <summary>
        ''' このオブジェクトのコピーを作成する
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Returns the result of Copy typed as Object, so Clone and Copy produce the same
            ' structure.
            Return Copy()
        End Function

        ''' <summary>
        ''' デシリアライズ用メソッド
        ''' </summary>
        ''' <param name="info"></param>
        ''' <param name="context"></param>
        ''' <remarks></remarks>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            ' Records only the type to construct; no entry data is added to info here.
            info.SetType(GetType(CAbbrCollection))
        End Sub
        'R3.0 ICCard認証対応
        ''' <summary>
        ''' データ件数返却
        ''' </summary>
        Public Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
            ' Counts every entry whatever its EditFlag, so it can exceed GetEntryCount: with three
            ' Registered entries out of five, this returns 5.
            Return Me.Count
        End Function

        ''' <summary>
        ''' S/MIME設定のアドレスの件数をカウントする
        ''' </summary>
        ''' <returns></returns>
        Public Function GetSmimeDataCount() As Integer
            ' Each entry counts at most once, because the ElseIf looks at the secondary S/MIME
            ' certificate only when the primary CertificationData is Nothing or empty. For four
            ' entries holding primary only, both, secondary only and neither, the result is 3.
            ' EditFlag is not checked. SendConfiguration and AddressInfo must be set on every
            ' entry, and SmimeSetting must be set on any entry whose primary data is empty.
            Dim ret As Integer = 0

            ' Starting at Nothing keeps the Finally valid if GetEnumerator fails, because TypeOf
            ' Nothing Is IDisposable is False.
            Dim enumrator As System.Collections.IEnumerator = Nothing
            Try
                enumrator = List.GetEnumerator
                While enumrator.MoveNext
                    Dim obj As CAbbr = DirectCast(enumrator.Current, CAbbr)
                    If obj.SendConfiguration.AddressInfo.CertificationData IsNot Nothing _
                    AndAlso obj.SendConfiguration.AddressInfo.CertificationData.Length > 0 Then
                        'プライマリデータ
                        ret += 1
                    ElseIf obj.SendConfiguration.AddressInfo.SmimeSetting.CertData IsNot Nothing _
                    AndAlso obj.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length > 0 Then
                        'セカンダリデータ
                        ret += 1
                    End If
                End While
            Finally
                ' Only enumerators that implement IDisposable are disposed; others need no
                ' cleanup.
                If TypeOf enumrator Is IDisposable Then
                    DirectCast(enumrator, IDisposable).Dispose()
                End If
            End Try

            Return ret
        End Function


#End Region

    End Class
#End Region

#Region "CAddressConfiguration("
    ''' <summary>CAddressConfiguration</summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.Address")> _
    Public Class CAddressConfiguration
#Region "Property"
        ''' <summary>Support</summary>
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts empty rather than Nothing, so Equals can call String.Equals on it for a new
        ''' object; the same holds for the other string fields in this class and in
        ''' CCopyConfiguration.
        ''' </summary>
        Private mySupport As String = ""

        ''' <summary>MaxValue</summary>
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property
        Private myMaxValue As String = ""

        ''' <summary>UserEdit</summary>
        Public Property UserEdit() As String
            Get
                Return myUserEdit
            End Get
            Set(ByVal Value As String)
                myUserEdit = Value
            End Set
        End Property
        Private myUserEdit As String = ""

#End Region
        ''' <summary>
        ''' Strings are immutable, so assigning them through the properties gives an independent
        ''' copy.
        ''' </summary>
        Public Function Copy() As CAddressConfiguration
            Dim obj As CAddressConfiguration = New CAddressConfiguration
            With obj
                .Support = Support
                .MaxValue = MaxValue
                .UserEdit = UserEdit
            End With
            Return obj
        End Function
        ''' <summary>
        ''' Compares Support, MaxValue and UserEdit ordinally and case-sensitively, in that order,
        ''' stopping at the first difference. objInfo must not be Nothing, and neither may this
        ''' instance's values, since String.Equals is called on them.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
            With objInfo
                If Not Support.Equals(.Support) Then Return False
                If Not MaxValue.Equals(.MaxValue) Then Return False
                If Not UserEdit.Equals(.UserEdit) Then Return False
            End With
            Return True
        End Function
    End Class
#End Region
#Region "CCopyConfiguration("
    ''' <summary>CCopyConfiguration</summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.Address")> _
    Public Class CCopyConfiguration
#Region "Property"
        ''' <summary>Support</summary>
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property
        Private mySupport As String = ""

        ''' <summary>MaxValue</summary>
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property
        Private myMaxValue As String = ""

#End Region
        Public Function Copy() As CCopyConfiguration
            Dim obj As CCopyConfiguration = New CCopyConfiguration
            With obj
                .Support = Support
                .MaxValue = MaxValue
            End With
            Return obj
        End Function
        ''' <summary>
        ''' Same rules as CAddressConfiguration.Equals, over Support and then MaxValue.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
            With objInfo
                If Not Support.Equals(.Support) Then Return False
                If Not MaxValue.Equals(.MaxValue) Then Return False
            End With
            Return True
        End Function
    End Class
#End Region

#Region "CDefulatAddressSetting("
    ''' <summary>CDefulatAddressSetting</summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.Address")> _
    Public Class CDefulatAddressSetting
#Region "Property"
        ''' <summary>デフォルトスキャンJOB名</summary>
        Public Property DefaultScanJob() As CProgramKey
            Get
                Return myDefaultScanJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultScanJob = Value
            End Set
        End Property
        ''' <summary>
        ''' Created with the object, like the other two job fields, so Copy and Equals can call into
        ''' them directly unless a setter stores Nothing.
        ''' </summary>
        Private myDefaultScanJob As New CProgramKey

        ''' <summary>デフォルトFAXJOB名</summary>
        Public Property DefaultFaxJob() As CProgramKey
            Get
                Return mDefaultFaxJob
            End Get
            Set(ByVal Value As CProgramKey)
                mDefaultFaxJob = Value
            End Set
        End Property
        Private mDefaultFaxJob As New CProgramKey

        Public Property DefaultSendJob() As Parameter.CSendJobInf
            Get
                Return mDefaultSendJob
            End Get
            Set(ByVal value As Parameter.CSendJobInf)
                mDefaultSendJob = value
            End Set
        End Property
        Private mDefaultSendJob As New Parameter.CSendJobInf

#End Region
        ''' <summary>
        ''' Each job is replaced by the result of its own Copy, in the order scan, fax, send.
        ''' </summary>
        Public Function Copy() As CDefulatAddressSetting
            Dim obj As New CDefulatAddressSetting
            With obj
                .DefaultScanJob = DefaultScanJob.Copy
                .DefaultFaxJob = DefaultFaxJob.Copy
                .DefaultSendJob = DefaultSendJob.Copy
            End With
            Return obj
        End Function
        ''' <summary>
        ''' Compares the scan, fax and send jobs in that order through their own Equals and returns
        ''' False at the first mismatch; objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            With objInfo
                'デフォルトスキャンJOB名
                If Not DefaultScanJob.Equals(.DefaultScanJob) Then Return False
                'デフォルトFAXJOB名
                If Not DefaultFaxJob.Equals(.DefaultFaxJob) Then Return False
                If Not Me.mDefaultSendJob.Equals(objInfo.DefaultSendJob) Then Return False
            End With
            Return True
        End Function
    End Class
#End Region
End Namespace
