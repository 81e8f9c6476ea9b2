' Keeps an ordered, serializable list of CAbbr entries and answers whole-list questions about
' them. Each query walks the list by index or with For Each. It reads each entry's EditFlag, error
' and edit state, AbbrNo, and the certification data and send mode under
' SendConfiguration.AddressInfo. Copy and Clone build a new list of per-entry copies.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter


Namespace Address

#Region " CAbbrコレクションクラス "

    <Serializable(), XmlType(Namespace:="DataObjectV515s.Device.Address")> Public Class CAbbrCollection
        Inherits CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

        Public Const COUNT_MAX As Integer = 2000

        Public Sub New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CAbbr
            Get
                ' The stored object is cast back to CAbbr, so anything else placed in the
                ' underlying list fails here.
                Return CType(List(index), CAbbr)
            End Get
            Set(ByVal value As CAbbr)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CAbbr) As Integer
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

        Public Function Copy() As CAbbrCollection
            Dim oInstance As New CAbbrCollection
            For index As Integer = 0 To Me.Count - 1
                ' Each entry is copied through its own Copy, so the new list holds no shared
                ' entries; a Nothing entry throws.
                oInstance.Add(Me.Item(index).Copy())
            Next
            Return oInstance
        End Function

        ''' <summary>
        ''' The check depends on order: the same entries in a different order compare unequal, and
        ''' Nothing always gives False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For index As Integer = 0 To Me.Count - 1
                ' Entries are compared pairwise by position with CAbbr.Equals, so a Nothing entry
                ' in the argument throws.
                If Not objInfo.Item(index).Equals(Me.Item(index)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Only entries flagged Registered are counted; other edit states are skipped.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim iCount As Integer = 0
            For index As Integer = 0 To Me.Count - 1
                If Me.Item(index).EditFlag = EEditFlag.Registered Then
                    iCount += 1
                End If
            Next
            Return iCount
        End Function

        ''' <summary>
        ''' For example, with three entries, two of them Registered and one of those two with
        ''' SendMode "A", passing "A" returns 1. Passing Nothing or an empty string returns 0
        ''' without scanning.
        ''' </summary>
        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then Return 0
            Dim iCount As Integer = 0
            For index As Integer = 0 To Me.Count - 1
                ' String.Equals is case-sensitive here, so send modes must match exactly.
                If Me.Item(index).EditFlag = EEditFlag.Registered AndAlso CountSendMode.Equals(Me.Item(index).SendConfiguration.AddressInfo.SendMode) Then
                    iCount += 1
                End If
            Next
            Return iCount
        End Function

        ''' <summary>
        ''' Stops at the first entry that reports an error, and returns False for an empty list.
        ''' </summary>
        Public Function IsError() As Boolean
            For index As Integer = 0 To Me.Count - 1
                If Me.Item(index).IsError() Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Stops at the first entry that reports an edit, and returns False for an empty list.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For index As Integer = 0 To Me.Count - 1
                If Me.Item(index).IsEdited() Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Returns the first entry whose AbbrNo equals key, or Nothing if none does. Because
        ''' key.Equals is called, a Nothing key throws.
        ''' </summary>
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                For index As Integer = 0 To Me.Count - 1
                    If key.Equals(Me.Item(index).AbbrNo) Then
                        Return Me.Item(index)
                    End If
                Next
                Return Nothing
            End Get
        End Property

#Region " ICopyPastable の実装 "
        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            Return "DataObjectV515s"
        End Function
#End Region

#Region " ICloneable の実装 "
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Copy()
        End Function
#End Region

#Region " ISerializable の実装 "
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData

            info.SetType(GetType(CAbbrCollection))

        End Sub
#End Region

#Region " ICopyPastable の実装 "
        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            Return Me.Count
        End Function
#End Region

        ''' <summary>
        ''' Counts entries that carry non-empty CertificationData, whatever their EditFlag, unlike
        ''' GetEntryCount.
        ''' </summary>
        Public Function GetSmimeDataCount() As Integer
            Dim iCount As Integer = 0
            Dim oAbbr As CAbbr
            ' For Each casts each element of the list to CAbbr as it goes.
            For Each oAbbr In Me.List
                If oAbbr.SendConfiguration.AddressInfo.CertificationData IsNot Nothing AndAlso oAbbr.SendConfiguration.AddressInfo.CertificationData.Length > 0 Then
                    iCount += 1
                End If
            Next
            Return iCount
        End Function

    End Class

#End Region

End Namespace
