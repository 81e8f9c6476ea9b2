' A typed list of CAbbr entries built on CollectionBase, adding deep copy, ordered comparison and
' read-only summaries of the entries' edit flags, error states and send settings. Every accessor
' casts from the untyped inner List to CAbbr, so the typed Add and Insert overloads keep the list
' valid for those casts. Copy builds a new collection from each item's own Copy, and Clone returns
' that same deep copy for callers that go through ICloneable. The counting, error, edit and lookup
' members all scan linearly from index 0 and never change the list.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace Address
    <Serializable()> _
    <XmlType([Namespace]:="DataObjectV401.Device.Address")> _
    Public Class CAbbrCollection
        'class CAbbrCollection
        Inherits CollectionBase
        Implements ICopyPastable

#Region "文字列定数定義"
        Public Const COUNT_MAX As Integer = 2000
#End Region

#Region "コンストラクタ・インデックスプロパティの定義"
        ''' <summary>
        ''' Reads cast the stored object back to CAbbr, and an index outside 0 to Count - 1 throws
        ''' from the inner list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CAbbr
            Get
                Return CType(Me.List.Item(index), CAbbr)
            End Get
            Set(ByVal value As CAbbr)
                Me.List.Item(index) = value
            End Set
        End Property
#End Region


#Region "操作メソッドの定義"
        ''' <summary>
        ''' Returns the zero-based position the new entry was stored at, which is always the old
        ''' Count.
        ''' </summary>
        Public Function Add(ByVal value As CAbbr) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CAbbr) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAbbr)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAbbr) As Boolean
            Return Me.List.Contains(value)
        End Function
#End Region

        ''' <summary>
        ''' データコピー
        ''' </summary>
        Public Function Copy() As CAbbrCollection
            ' Each element is copied through CAbbr.Copy, so the new collection shares no entry
            ' objects with this one.
            Dim NewInfo As New CAbbrCollection
            For i As Integer = 0 To Me.Count - 1
                NewInfo.Add(Me.Item(i).Copy)
            Next
            Return NewInfo
        End Function

        ''' <summary>
        ''' データ比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
            ' Comparison is order-sensitive: [A, B] and [B, A] hold equal entries but return False
            ' at index 0.
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            Else
                For i As Integer = 0 To Me.Count - 1
                    ' Element equality is decided by CAbbr.Equals called on the other collection's
                    ' item.
                    If objInfo(i).Equals(Me.Item(i)) = False Then
                        Return False
                    End If
                Next
            End If
            Return True
        End Function

        ''' <summary>
        ''' EditFlag = Registered Count Functions
        ''' </summary>
        Public Function GetEntryCount() As Integer
            ' Only Registered entries count, so Appended, Modified or Deleted entries are left out
            ' of the total.
            Dim RtnValue As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).EditFlag = EEditFlag.Registered Then RtnValue += 1
            Next
            Return RtnValue
        End Function

        ''' <summary>
        ''' EditFlag = Registered Count Functions
        ''' </summary>
        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            ' A Nothing or empty mode returns 0 at once, without scanning the entries.
            If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then
                Return 0
            End If

            Dim RtnValue As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                ' Both tests must pass, and the mode match is a case-sensitive string comparison,
                ' so "Email" does not count an entry whose SendMode is "EMAIL".
                If Me.Item(i).EditFlag = EEditFlag.Registered AndAlso _
                   CountSendMode.Equals(Me.Item(i).SendConfiguration.AddressInfo.SendMode) Then
                    RtnValue += 1
                End If
            Next
            Return RtnValue
        End Function

        ''' <summary>
        ''' True as soon as any entry reports an error, and an empty collection gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function

        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                ' Returns the first entry whose AbbrNo equals key, or Nothing; key must not be
                ' Nothing because key.Equals is called on it.
                For i As Integer = 0 To Me.Count - 1
                    If key.Equals(Me.Item(i).AbbrNo) Then
                        Return Me.Item(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Returns a fixed tag naming this data-object version for the ICopyPastable contract.
        ''' </summary>
        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            Return "DataObjectV401"
        End Function
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Copy()
        End Function
        ''' <summary>
        ''' Only the target type is recorded in info, and no entry data is written here.
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            info.SetType(GetType(CAbbrCollection))
        End Sub

        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            Return Me.Count
        End Function

        ''' <summary>
        ''' S/MIMEデータの件数
        ''' </summary>
        Public Function GetSmimeDataCount() As Integer
            ' An entry is counted only when its certificate data is present and has a length above
            ' zero.
            Dim nCount As Integer = 0
            For Each abbr As CAbbr In Me.List
                If Not abbr.SendConfiguration.AddressInfo.CertificationData Is Nothing AndAlso _
                   abbr.SendConfiguration.AddressInfo.CertificationData.Length > 0 Then
                    nCount += 1
                End If
            Next
            Return nCount
        End Function

    End Class
End Namespace
