' Keeps address entries in list order on top of CollectionBase and exposes the typed Item indexer
' and the Add method that XmlSerializer needs to read and write the collection. Copy builds a new
' list from each entry's Copy and also serves Clone. Equals compares entry by entry in position
' order, so the same entries in another order are unequal. Counting, the state queries and the
' AbbrNo lookup all scan the entries linearly.
Imports System.Xml.Serialization

Namespace Address

    <Serializable()> _
    <XmlType(Namespace:="DataObjectV23.Device.Address")> Public Class CAbbrCollection
        Inherits System.Collections.CollectionBase
        Implements DataObject.ICopyPastable

#Region "Define Constants"
        Public Const COUNT_MAX As Integer = 2000
#End Region

#Region "Define Values"

#End Region

#Region "Define Accessor"

        Default Public Property Item(ByVal index As Integer) As CAbbr
            Get
                Return CType(List.Item(index), CAbbr)
            End Get
            Set(ByVal Value As CAbbr)
                List.Item(index) = Value
            End Set
        End Property

#End Region

#Region "Methods"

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
            Dim myCopy As New CAbbrCollection
            ' Each element goes through CAbbr.Copy, so a Nothing element makes Copy throw.
            For iLoop As Integer = 0 To Count - 1
                myCopy.Add(Item(iLoop).Copy)
            Next
            Return myCopy
        End Function

        Public Overloads Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If Not objInfo.Count = Count Then Return False
            For iLoop As Integer = 0 To Count - 1
                ' This resolves to the typed CAbbr.Equals, so differences in EditFlag do not make
                ' two collections unequal.
                If Not objInfo.Item(iLoop).Equals(Item(iLoop)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Counts only Registered entries, so Appended or Modified ones are left out even though
        ''' CAbbr.IsEntry treats them as entries.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim myResult As Integer = 0
            For iLoop As Integer = 0 To Count - 1
                If (Me.Item(iLoop).EditFlag = Common.CEnumDefine.EEditFlag.Registered) Then
                    myResult += 1
                End If
            Next
            Return myResult
        End Function

        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer

            ' Nothing or empty yields 0 at once, so this overload never counts entries whose
            ' SendMode is empty.
            If (CountSendMode Is Nothing) OrElse ("".Equals(CountSendMode)) Then
                Return 0
            End If

            Dim myResult As Integer = 0
            For iLoop As Integer = 0 To Count - 1

                ' AndAlso skips the SendMode comparison for entries that are not Registered. The
                ' match is exact and case-sensitive, so "email" does not count "Email" entries.
                If (Me.Item(iLoop).EditFlag = Common.CEnumDefine.EEditFlag.Registered) AndAlso _
                   (CountSendMode.Equals(Me.Item(iLoop).SendConfiguration.AddressInfo.SendMode)) Then
                    myResult += 1
                End If

            Next
            Return myResult
        End Function
        Public Function IsError() As Boolean
            For iLoop As Integer = 0 To Count - 1
                ' Returns at the first entry in an error state without checking the rest.
                If Me.Item(iLoop).IsError Then Return True
            Next
            Return False
        End Function
        Public Function IsEdited() As Boolean
            For iLoop As Integer = 0 To Count - 1
                If Me.Item(iLoop).IsEdited Then Return True
            Next
            Return False
        End Function

#End Region

        ''' <summary>
        ''' Returns the first entry whose AbbrNo equals the key exactly, so "7" does not find
        ''' "0007". Later duplicates are never returned, no match returns Nothing, and a Nothing key
        ''' throws.
        ''' </summary>
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                For iLoop As Integer = 0 To Count - 1
                    If key.Equals(Me.Item(iLoop).AbbrNo) Then
                        Return Me.Item(iLoop)
                    End If
                Next

                Return Nothing
            End Get
        End Property

#Region "ICopyPastable メンバ"

        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            Return "DataObjectV23"
        End Function

#End Region

#Region "ICloneable メンバ"

        ''' <summary>
        ''' Hands back the list built by Copy, whose entries are new CAbbr objects, rather than a
        ''' copy that shares entries.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Me.Copy
        End Function

#End Region

#Region "ISerializable メンバ"

        ''' <summary>
        ''' Reached through ICopyPastable, because ISerializable is not declared on the class
        ''' directly; it records only the type and adds no values.
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            info.SetType(GetType(CAbbrCollection))
        End Sub

#End Region

        Public Function DataCount() As Integer Implements DataObject.ICopyPastable.DataCount
            Return Count
        End Function
    End Class

End Namespace
