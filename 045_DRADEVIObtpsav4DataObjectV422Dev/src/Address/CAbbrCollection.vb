' Holds abbreviated address entries (CAbbr) as a typed list over CollectionBase and answers
' questions about the whole set by scanning every entry. Copy and Clone build a deep copy entry by
' entry, and Equals compares two collections position by position. The counting and flag queries
' read each entry's EditFlag, IsError and IsEdited, or its nested send settings. VersionKey,
' DataCount and Clone let the collection be handed around as one copy-paste payload, while
' GetObjectData only fixes the serialized type.
Imports System.Xml.Serialization
Imports System.Runtime.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common


Namespace Address
<Serializable()> _
<XmlType([Namespace]:="DataObjectV422.Device.Address")> _
Public Class CAbbrCollection
    Inherits System.Collections.CollectionBase
    Implements bt.psa.v2.DataObject.ICopyPastable

    '定数定義
    Public Const COUNT_MAX As Integer = 2000



    ''' <summary>
    ''' Indexes from 0; an index outside 0 to Count - 1 raises the inner list's out-of-range error.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CAbbr
        Get
            Return CType(List(index), CAbbr)
        End Get
        Set(ByVal Value As CAbbr)
            List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CAbbr) _
            As Integer
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CAbbr) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CAbbr)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CAbbr) As Boolean
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' Deep copy: each entry is copied with its own Copy, so changing the result never touches
    ''' entries held here, and an empty collection yields a new empty one.
    ''' </summary>
    Public Function Copy() As CAbbrCollection
        Dim retObj As New CAbbrCollection()
        Dim cntCopyTo As Integer
        For cntCopyTo = 0 To Me.Count - 1
            retObj.Add(Me(cntCopyTo).Copy())
        Next

        Return retObj
    End Function

    ''' <summary>
    ''' Order matters: [A, B] and [B, A] compare unequal even though they hold the same entries, and
    ''' Nothing or a different Count returns False before any entry is compared.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAbbrCollection) As Boolean

        If objInfo Is Nothing Then
            Return False
        End If

        If objInfo.Count <> Me.Count Then
            Return False
        End If

        Dim cntEqual As Integer

        For cntEqual = 0 To Me.Count - 1
            If Not objInfo.Item(cntEqual).Equals(Me.Item(cntEqual)) Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Counts only entries whose flag is exactly Registered, so Appended or Modified entries are
    ''' not included.
    ''' </summary>
    Public Function GetEntryCount() As Integer
        Dim intCount As Integer = 0
        Dim cntGEC As Integer

        For cntGEC = 0 To Me.Count - 1
            Dim EFlag As CEnumDefine.EEditFlag = Me.Item(cntGEC).EditFlag
            If EFlag = CEnumDefine.EEditFlag.Registered Then
                intCount += 1
            End If
        Next

        Return intCount
    End Function

    ''' <summary>
    ''' Applies the same Registered rule as the overload above and also requires
    ''' SendConfiguration.AddressInfo.SendMode to equal CountSendMode by ordinal, case-sensitive
    ''' match; a Nothing or empty mode returns 0 without scanning.
    ''' </summary>
    Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
        If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then
            Return 0
        End If
        Dim intCount As Integer = 0
        Dim cntGEC As Integer

        For cntGEC = 0 To Me.Count - 1
            Dim EFlag As CEnumDefine.EEditFlag = Me.Item(cntGEC).EditFlag
            If EFlag = CEnumDefine.EEditFlag.Registered AndAlso CountSendMode.Equals(Me.Item(cntGEC).SendConfiguration.AddressInfo.SendMode) Then
                intCount += 1
            End If
        Next

        Return intCount
    End Function

    ''' <summary>
    ''' Stops at the first entry that reports an error; an empty collection gives False.
    ''' </summary>
    Public Function IsError() As Boolean
        Dim cntIsError As Integer

        For cntIsError = 0 To Me.Count - 1
            If Me.Item(cntIsError).IsError = True Then
                Return True
            End If
        Next
        Return False

    End Function

    ''' <summary>
    ''' Stops at the first edited entry; an empty collection gives False.
    ''' </summary>
    Public Function IsEdited() As Boolean
        Dim cntIsEdited As Integer

        For cntIsEdited = 0 To Me.Count - 1
            If Me.Item(cntIsEdited).IsEdited = True Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Linear search by AbbrNo that returns the first match, or Nothing when no entry matches; key
    ''' must not be Nothing because key.Equals is called on it.
    ''' </summary>
    Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
        Get
            Dim cntItemByAbbrNo As Integer
            For cntItemByAbbrNo = 0 To Me.Count - 1
                If key.Equals(Me.Item(cntItemByAbbrNo).AbbrNo) = True Then
                    Return Me.Item(cntItemByAbbrNo)
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returns a fixed tag that the copy-paste interface uses to identify this data format.
    ''' </summary>
    Public Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey
        Return "DataObjectV422"
    End Function

    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return Copy()
    End Function

    ''' <summary>
    ''' Only records the type the serializer should create; no entry data is written into info here.
    ''' </summary>
    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements ISerializable.GetObjectData
        info.SetType(GetType(CAbbrCollection))
    End Sub

    Public Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
        Return Me.Count()
    End Function

    ''' <summary>
    ''' S/MIME設定件数を取得する各アドレス情報は外部に公開出来ないため、I/Fに定義せず個別に実装する
    ''' </summary>
    Public Function GetSmimeDataCount() As Integer
        Dim nCount As Integer = 0
        ' Each entry is counted at most once: CertificationData is checked first, and
        ' SmimeSetting.CertData only when the first is Nothing or empty, so an entry with both set
        ' adds 1 and an entry with neither adds 0.
        For Each w_Abbr As CAbbr In list
            If Nothing IsNot w_Abbr.SendConfiguration.AddressInfo.CertificationData AndAlso _
                0 < w_Abbr.SendConfiguration.AddressInfo.CertificationData.Length Then
                nCount += 1
            ElseIf Not Nothing Is w_Abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData AndAlso _
                0 < w_Abbr.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length Then
                nCount += 1
            End If
        Next
        Return nCount
    End Function

End Class
End Namespace
