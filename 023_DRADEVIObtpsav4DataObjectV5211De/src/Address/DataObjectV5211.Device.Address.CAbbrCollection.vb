' A typed list of CAbbr entries built on CollectionBase that adds a deep copy,
' position-by-position comparison, and counts and checks that run over the entries' edit flags.
' The ICopyPastable members expose the same deep copy through Clone, a fixed version key and the
' element count.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address

Namespace Address
    ' <summary>
    ' Class for communication with PSRemoteScan.asmx web-service. Defines the parameters sent for abbreviation setting send or reception.
    ' </summary>
    <Serializable()> _
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.Address")> _
    Public Class CAbbrCollection
        Inherits CollectionBase
        Implements ICopyPastable

        '<summary>
        ' Maximum number of registered records
        '</summary>
        Public Const COUNT_MAX As Integer = 2000

        ''' <summary>
        ''' Every read casts the stored object to CAbbr; the typed Add, Insert and setter only take
        ''' CAbbr values, so the cast holds for items put in through them.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CAbbr
            Get
                Return DirectCast(List.Item(index), CAbbr)
            End Get
            Set(ByVal Value As CAbbr)
                List.Item(index) = Value
            End Set
        End Property

        '<summary>
        ' Add a new address
        '</summary>
        '<param name="value"></param>
        Public Function Add(ByVal value As CAbbr) As Integer
            Return (List.Add(value))
        End Function

        '<summary>
        ' Returns the address index
        '</summary>
        '<param name="value"></param>
        Public Function IndexOf(ByVal value As CAbbr) As Integer
            ' IndexOf, Contains and Remove go through the underlying list, which calls
            ' Object.Equals. CAbbr only overloads Equals for a CAbbr argument and does not
            ' override it, so these methods match by reference, not by field values.
            Return (List.IndexOf(value))
        End Function

        '<summary>
        'Make an entry into the list at this location
        '</summary>
        '<param name="index"></param>
        '<param name="value"></param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            List.Insert(index, value)
        End Sub

        '<summary>
        'Delete the entry
        '</summary>
        '<param name="value"></param>
        Public Sub Remove(ByVal value As CAbbr)
            List.Remove(value)
        End Sub

        '<summary>
        'specifies the entry to determine whether included
        '</summary>
        '<param name="value"></param>
        Public Function Contains(ByVal value As CAbbr) As Boolean
            Return (List.Contains(value))
        End Function

        '<summary>
        ' Return a copy of this object
        '</summary>
        Public Function Copy() As CAbbrCollection
            'create a new instance
            Dim objInfo As New CAbbrCollection

            For i As Integer = 0 To Me.Count - 1
                ' Each entry is duplicated through CAbbr.Copy, so the new collection shares no
                ' CAbbr instances with this one.
                objInfo.Add(Me.Item(i).Copy)
            Next i
            Return objInfo
        End Function

        '<param name="objInfo"></param>
        Public Overloads Function [Equals](ByVal objInfo As CAbbrCollection) As Boolean
            ' Nothing gives False, then the counts must match, then entries are compared position
            ' by position with CAbbr.Equals, so the same entries in a different order compare
            ' unequal.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next i
            Return True
        End Function

        Public Function GetEntryCount() As Integer
            ' Counts only Registered entries; Modified and Appended entries, which CAbbr.IsEntry
            ' treats as present, are not counted.
            Dim i As Integer = 0
            For j As Integer = 0 To Me.Count - 1
                If Me.Item(j).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                    i = i + 1
                End If
            Next j
            Return i
        End Function

        '<param name="CountSendMode"></param>
        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            ' Nothing or empty text returns 0 at once. Otherwise a Registered entry counts only
            ' when its SendMode matches exactly, so "Fax" counts Fax entries but not SipFax ones.
            If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then Return 0

            'Perform counting
            Dim i As Integer = 0
            For j As Integer = 0 To Me.Count - 1
                If Me.Item(j).EditFlag = Common.CEnumDefine.EEditFlag.Registered AndAlso CountSendMode.Equals(Me.Item(j).SendConfiguration.AddressInfo.SendMode) Then
                    i = i + 1
                End If
            Next j
            Return i
        End Function

        Public Function IsError() As Boolean
            ' Returns True as soon as one entry reports OnError or OnErrorDuplicate; an empty
            ' collection gives False.
            For j As Integer = 0 To Me.Count - 1
                If Me.Item(j).IsError Then
                    Return True
                End If
            Next j
            Return False
        End Function

        Public Function IsEdited() As Boolean
            ' True when any entry is Modified, Appended or Deleted, following CAbbr.IsEdited.
            For j As Integer = 0 To Me.Count - 1
                If Me.Item(j).IsEdited Then
                    Return True
                End If
            Next j
            Return False
        End Function

        '<param name="key"></param>
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                ' Linear search that returns the first entry whose AbbrNo equals the key exactly,
                ' or Nothing when no entry matches.
                For j As Integer = 0 To Me.Count - 1
                    If key.Equals(Me.Item(j).AbbrNo) Then
                        Return Me.Item(j)
                    End If
                Next j
                Return Nothing
            End Get
        End Property

        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            ' The same fixed identifier is returned for every instance.
            Return "DataObjectV5211"
        End Function

        Public Function Clone() As Object Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.Clone
            ' Returns the deep copy from Copy, typed as Object.
            Return Me.Copy
        End Function

        '<param name="info"></param>
        '<param name="context"></param>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.GetObjectData
            ' Only the type is recorded; no entry data is added to the serialization info.
            info.SetType(GetType(CAbbrCollection))
        End Sub

        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            Return Me.Count
        End Function

    End Class
End Namespace
