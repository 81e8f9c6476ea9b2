' Keeps an ordered, typed list of CAbbr address-book entries on top of CollectionBase. Every typed
' accessor goes through the inner List, so CollectionBase's insert and validate hooks run on each
' change. Entries are found by AbbrNo with a linear scan. Copy deep-copies each entry and carries
' over ItemFailedCount, and Clone calls Copy. Equals compares entries pairwise in order. The
' counting and check methods walk the entries and read each one's EditFlag, send mode or
' certificate data.
Imports System
Imports System.Collections

Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports System.Runtime.Serialization


Namespace Address
    ''' <summary>
    ''' COUNT_MAX is a public constant that no method of this class reads; Add, Insert and the
    ''' indexer store entries without checking it.
    ''' </summary>
    <Serializable(), Global.System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address")>
    Public Class CAbbrCollection
        Inherits CollectionBase
        Implements ICopyPastable
        Implements ISerializable
        Implements ICloneable

#Region "Declaration"
        '==========================================================================
        '   Declaration region
        '==========================================================================
        Public Const COUNT_MAX As Integer = 2000
#End Region

#Region "Constructor"
        '========================================================================
        ' Constructor region
        '========================================================================
#End Region

#Region "Property"
        '========================================================================
        '   Property region
        '========================================================================
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                ' The scan returns the first entry whose AbbrNo equals the key; a Nothing key
                ' raises NullReferenceException on the first iteration of a non-empty list.
                For i As Integer = 0 To Count - 1
                    If key.Equals(Me.Item(i).AbbrNo) Then
                        Return DirectCast(Me(i), CAbbr)
                    End If
                Next

                ' Reached when no AbbrNo matches, which includes an empty collection, so callers
                ' must handle Nothing.
                Return Nothing
            End Get
        End Property

#End Region

#Region "ListControlMethod"
        '==========================================================================
        '	List control method region
        '==========================================================================
        ' Method of List control.
        '
        Default Public Property Item(ByVal index As Integer) As CAbbr
            Get
                ' An index outside 0..Count-1 raises ArgumentOutOfRangeException from the
                ' underlying list.
                Return DirectCast(Me.List(index), CAbbr)
            End Get
            Set(ByVal Value As CAbbr)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CAbbr) As Integer
            ' Returns the zero-based position of the new entry, which is always Count-1 after the
            ' call.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' Matching uses the list's Equals(Object) comparison, not the typed Equals overloads;
        ''' returns -1 when absent.
        ''' </summary>
        Public Function IndexOf(ByVal value As CAbbr) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAbbr)
            ' CollectionBase raises ArgumentException when the value is not in the list, so check
            ' Contains first if absence is possible.
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAbbr) As Boolean
            Return Me.List.Contains(value)
        End Function

        ' Method of List control.
        '--------------------------------------------------------------------------

#End Region

#Region "CopyMethod"
        '==========================================================================
        '   Copy Method region
        '==========================================================================
        Public Function Copy() As CAbbrCollection
            ' The new collection holds copies of each entry, so later edits to either collection's
            ' entries don't affect the other.
            Dim c As CAbbrCollection
            c = New CAbbrCollection()

            For i As Integer = 0 To Me.Count - 1
                c.Add(Me.Item(i).Copy)
            Next
            ' ItemFailedCount isn't derived from the entries, so it is copied explicitly or it
            ' would reset to 0.
            c.ItemFailedCount = myItemFailedCount
            Return c
        End Function
#End Region

#Region "EqualMethod"
        '==========================================================================
        '   Equal Method region
        '==========================================================================
        Public Overloads Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
            ' Nothing, or a different Count, is unequal without looking at the entries.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            ' Order matters: [A, B] and [B, A] are unequal. ItemFailedCount is not compared.
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region

#Region "PublicMethod"
        '==========================================================================
        '   Public Method region
        '==========================================================================
        ' Get number of registered individual abbreviations. 
        '
        Public Function GetEntryCount() As Integer
            ' Only entries whose EditFlag is Registered are counted; flags such as Edited or
            ' Deleted are skipped. Example: flags Registered, Edited, Registered give 2.
            Dim myCount As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    myCount = myCount + 1
                End If
            Next
            Return myCount
        End Function

        ' Get number of registered individual abbreviations. 
        '
        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            ' Nothing or "" returns 0 even when registered entries exist.
            If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then
                Return 0
            End If
            Dim myCount As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    ' The mode must equal the entry's SendMode exactly, with case-sensitive
                    ' ordinal string comparison.
                    If CountSendMode.Equals(Me.Item(i).SendConfiguration.AddressInfo.SendMode) Then
                        myCount = myCount + 1
                    End If
                End If
            Next
            Return myCount
        End Function

        ' Check the incorrect data entry. 
        '
        Public Function IsError() As Boolean
            ' Stops at the first entry in error; an empty collection returns False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError() Then
                    Return True
                End If
            Next
            Return False
        End Function

        ' Check the edited data entry. 
        '
        Public Function IsEdited() As Boolean

            ' Stops at the first edited entry; an empty collection returns False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited() Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region

#Region "IsE-MailMonochrome"
        '==========================================================================
        '   E-Mail Monochrome Is method region
        '==========================================================================
        ' Get number of certificate. 
        '
        Public Function GetSmimeDataCount() As Integer
            Dim myCount As Integer = 0

            ' Each entry is counted at most once. CertificationData is checked first, and
            ' SmimeSetting.CertData only when the first is Nothing or empty. Example: one entry
            ' with both kinds, one with only CertData and one with neither give 2.
            For Each element As CAbbr In Me.List
                If Not element.SendConfiguration.AddressInfo.CertificationData Is Nothing AndAlso _
                    element.SendConfiguration.AddressInfo.CertificationData.Length > 0 Then
                    myCount = myCount + 1
                Else
                    If Not element.SendConfiguration.AddressInfo.SmimeSetting.CertData Is Nothing AndAlso _
                        element.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length > 0 Then
                        myCount = myCount + 1
                    End If
                End If
            Next

            Return myCount
        End Function

#End Region

#Region "Interface"
        '========================================================================
        '   ICopyPastable Interface region
        '========================================================================
        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            ' Fixed key naming this data-object version. It matches the DataObjectV74 part of the
            ' namespace.
            Return "DataObjectV74"
        End Function

        '========================================================================
        '   ICloneable Interface region
        '========================================================================
        Public Function Clone() As Object Implements ICloneable.Clone
            ' Returns the deep copy from Copy, typed as Object to satisfy ICloneable.
            Return Me.Copy
        End Function

        '========================================================================
        '   ISerializable Interface
        '========================================================================
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            ' Only sets the serialized type; no entries or ItemFailedCount values are written into
            ' info here.
            info.SetType(GetType(CAbbrCollection))
        End Sub

        '========================================================================
        '   IDataObjectCollection
        '========================================================================
        Public Function DataCount() As Integer Implements ICopyPastable.DataCount

            ' Same as Count, so it includes entries of every EditFlag, unlike GetEntryCount.
            Return Me.Count
        End Function
#End Region

#Region "Delegate"
        '========================================================================
        '   Delegate region
        '========================================================================

#End Region

#Region "Event"
        '========================================================================
        '   Event region
        '========================================================================

#End Region

#Region "Member"
        '========================================================================
        '   Member region
        '========================================================================
        Private myItemFailedCount As Integer = 0
        ''' <summary>
        ''' Set by callers and never computed here; Copy preserves it but Equals ignores it.
        ''' </summary>
        Public Property ItemFailedCount() As Integer
            Get
                Return myItemFailedCount
            End Get
            Set(value As Integer)
                myItemFailedCount = value
            End Set
        End Property
#End Region
    End Class
End Namespace
