' Keeps an ordered list of CAbbr address entries on top of CollectionBase, with typed add, insert,
' lookup and removal, plus whole-list operations for copy-and-paste and status checks. Copy and
' Equals walk the list by index and hand each element to CAbbr's own Copy and Equals, so the
' collection is copied and compared element by element in order. The counting and state methods
' read each entry's EditFlag or its SendConfiguration.AddressInfo, so they report on entries as
' last marked by whoever sets those values. ItemByAbbrNo finds an entry by its AbbrNo with a
' linear scan.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common


Namespace Address

<Serializable(), XmlType(Namespace:="DataObjectV521.Device.Address")> Public Class CAbbrCollection
    Inherits CollectionBase
    Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable



    ''' <summary>
    ''' Upper bound on entries, exposed to callers; Add and Insert here do not consult it, and
    ''' DataCount returns the full count even past it.
    ''' </summary>
    Public Const COUNT_MAX As Integer = 2000

    '#######################################################
    '### Constructor
    '#######################################################
    Public Sub New()

    End Sub

    '#######################################################
    '### Method( List )
    '#######################################################
    Default Public Property Item(ByVal index As Integer) As CAbbr
        Get
            ' DirectCast expects a CAbbr in the slot, and an index outside 0 to Count - 1 raises
            ' ArgumentOutOfRangeException from the underlying list.
            Dim obj As CAbbr = DirectCast(List(index), CAbbr)
            Return (obj)
        End Get
        Set(ByVal Value As CAbbr)
            List(index) = Value
        End Set
    End Property
    Public Function Add(ByVal value As CAbbr) As Integer
        ' Appends at the end and returns the new element's zero-based index, e.g. 3 when the list
        ' already held three entries.
        Dim istab As Integer = List.Add(value)
        Return (istab)
    End Function
    Public Function IndexOf(ByVal value As CAbbr) As Integer
        Dim ifind As Integer = List.IndexOf(value)
        Return (ifind)
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
        List.Insert(index, value)
    End Sub
    Public Sub Remove(ByVal value As CAbbr)
        List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As CAbbr) As Boolean
        Dim ifind As Boolean = List.Contains(value)
        Return (ifind)
    End Function

    '#######################################################
    '### Method ( ICopyPastable )
    '#######################################################
    Public Function Copy() As CAbbrCollection
        ' Builds a new collection holding whatever each entry's own Copy returns, in the same
        ' order.
        Dim objPastLoc As New CAbbrCollection()
        For ii As Integer = 0 To Count - 1
            objPastLoc.Add(Me.Item(ii).Copy)
        Next ii
        Copy = objPastLoc
    End Function

    Public Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
        ' Nothing or a different count is unequal at once; otherwise entries are compared pairwise
        ' by position, so the same entries in another order compare unequal.
        If (objInfo Is Nothing) Then Return (False)
        If (objInfo.Count <> Me.Count) Then Return (False)
        For ii As Integer = 0 To Count - 1
            If (Not objInfo.Item(ii).Equals(Me.Item(ii))) Then Return (False)
        Next ii
        Return (True)
    End Function
    '#######################################################
    '### Ex-Method ( CAbbrCollection )
    '#######################################################
    Public Function GetEntryCount() As Integer
        '====== Count entry ======
        Dim iret As Integer = 0
        ' Only entries flagged Registered count; Appended, Modified or other states do not, e.g.
        ' flags Registered, Appended, Registered give 2.
        For ii As Integer = 0 To Count - 1
            If (Me.Item(ii).EditFlag = CEnumDefine.EEditFlag.Registered) Then
                iret += 1
            Else
            End If
        Next ii
        GetEntryCount = iret
    End Function

    ''' <summary>指定した送信モードの登録済みアドレス件数を返す。</summary>
    ''' <param name="CountSendMode">投入される可能性のあるアドレスの種別を指定します。</param>
    ''' <returns>登録件数（引数がNothingまたは空なら0）</returns>
    ''' <remarks>引数指定により、投入される可能性のあるアドレスをカウントして返します。</remarks>
    Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
        '====== Count entry ======
        If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then Return 0
        Dim iret As Integer = 0
        For ii As Integer = 0 To Count - 1
            If (Me.Item(ii).EditFlag = CEnumDefine.EEditFlag.Registered) Then
                ' String.Equals is ordinal and case-sensitive, so a SendMode differing only in
                ' letter case does not match, and a Nothing SendMode simply fails the match
                ' without throwing.
                If CountSendMode.Equals(Me.Item(ii).SendConfiguration.AddressInfo.SendMode) Then
                    iret += 1
                End If
            End If
        Next ii
        GetEntryCount = iret
    End Function


    Public Function IsError() As Boolean
        For ii As Integer = 0 To Count - 1
            ' Stops at the first entry whose IsError is True; an empty list gives False.
            If (Me.Item(ii).IsError()) Then
                IsError = True
                Exit Function
            Else
            End If
        Next ii
        IsError = False
        Exit Function
    End Function

    Public Function IsEdited() As Boolean
        For ii As Integer = 0 To Count - 1
            ' Returns True as soon as any single entry reports IsEdited; an empty list gives
            ' False.
            If (Me.Item(ii).IsEdited()) Then
                IsEdited = True
                Exit Function
            Else
            End If
        Next ii
        IsEdited = False
        Exit Function
    End Function
    Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr


        Get
            ' Linear scan returning the first entry whose AbbrNo equals key exactly; key must not
            ' be Nothing because key.Equals is called on it, and no match gives Nothing.
            For intI As Integer = 0 To Count - 1
                If key.Equals(Me.Item(intI).AbbrNo) Then
                    Return Me.Item(intI)
                End If
            Next
            Return Nothing
        End Get

    End Property

#Region "I Data Collection"

    Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
        ' Fixed tag identifying this data object version through ICopyPastable.
        Return "DataObjectV521"
    End Function


    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' Cloning is the same element-by-element Copy, returned as Object.
        Return Copy()
    End Function

    ''' <summary>
    ''' シリアライズに関する処理を行う
    ''' </summary>
    ''' <param name="info">データを格納するSerializationInfo</param>
    ''' <param name="context">送り先および送り元を指定するStreamingContext</param>
    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        ' Only sets the type to deserialize as; no element values are added to info here.
        info.SetType(GetType(CAbbrCollection))

    End Sub

    ''' <summary>データ配列の実数（単純Count）が返る。上限を超えていてもすべて返す</summary>
    ''' <remarks>完全に空なら0が返る</remarks>
    Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
        ' Raw count of all entries whatever their EditFlag, unlike GetEntryCount, which counts
        ' only Registered ones.
        Return Me.Count
    End Function
#End Region

    ''' <summary>証明書メール送信が設定されたアドレス帳が何件あるか数えます</summary>
    ''' <returns>件数（0～）</returns>
    ''' <remarks>主に単票証明書をどれだけ作れば良いかの算出用にご利用ください</remarks>
    Public Function GetSmimeDataCount() As Integer
        ' This local Count hides the collection's Count property for the rest of the method, so
        ' every Count below is the tally.
        Dim Count As Integer = 0
        Dim iAbbr As CAbbr
        For Each iAbbr In Me.List
            ' An entry is counted at most once: a non-empty CertificationData counts it, and only
            ' when that is Nothing or empty is SmimeSetting.CertData checked; EditFlag is not
            ' consulted, so unregistered entries count too.
            If iAbbr.SendConfiguration.AddressInfo.CertificationData IsNot Nothing AndAlso iAbbr.SendConfiguration.AddressInfo.CertificationData.Length > 0 Then
                Count += 1
            ElseIf iAbbr.SendConfiguration.AddressInfo.SmimeSetting.CertData IsNot Nothing AndAlso iAbbr.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length > 0 Then
                Count += 1
            End If
        Next
        Return Count
    End Function

End Class
End Namespace
