' Typed list of authentication server entries built on CollectionBase, whose inner List stores the
' items; reads cast them back to the entry type. Copy and Equals work element by element through
' each entry's own Copy and Equals. IsError and IsEdited report whether any entry is in an error
' or edited state.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine

Namespace UserAuth.Parameter

    ''' <summary>
    ''' 認証サーバー情報 List
    ''' </summary>
    <XmlType("AuthenticationServerInfoList")> _
    Public Class CAuthenticationServerInfoList
        Inherits CollectionBase

#Region "Decralation"

#End Region

#Region "Property"

        ''' <summary>
        ''' Indexer
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CAuthenticationServerInfo
            Get
                ' The cast assumes only entries of this type were stored; an index outside 0 to
                ' Count-1 makes CollectionBase throw ArgumentOutOfRangeException.
                Return CType(Me.List(index), CAuthenticationServerInfo)
            End Get
            Set(ByVal Value As CAuthenticationServerInfo)
                Me.List(index) = Value
            End Set
        End Property

#End Region

#Region "Methods"
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Add
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
            ' Returns the zero-based position of the new entry, e.g. 0 for the first Add on an
            ' empty list. CollectionBase's default validation rejects Nothing with
            ' ArgumentNullException.
            Return (Me.List.Add(value))
        End Function
        ''' <summary>
        ''' IndexOf
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
            ' The inner list matches with Object.Equals, which the entry type does not override,
            ' so IndexOf, Contains and Remove find an entry only by reference, not by its
            ' field-wise Equals.
            Return (Me.List.IndexOf(value))
        End Function
        ''' <summary>
        ''' Insert
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CAuthenticationServerInfo)
            ' CollectionBase throws ArgumentException when the given instance is not in the list,
            ' rather than ignoring it.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' Contains
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthenticationServerInfoList
            Dim objNewInstance As New CAuthenticationServerInfoList
            For idx As Integer = 0 To Me.Count - 1
                ' Each entry is duplicated through its own Copy, so changing an entry in the new
                ' list leaves this list's entries as they were; an empty list yields an empty
                ' copy.
                objNewInstance.Add(Me.Item(idx).Copy())
            Next
            Return objNewInstance
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean
            ' Order matters: the same entries in a different order compare unequal. Each pair uses
            ' the entry's field-wise Equals, which ignores EditFlag.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For idx As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(idx).Equals(Me.Item(idx)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' データが存在しエラーの状態があるか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean

            ' Returns at the first entry in OnError or OnErrorDuplicate; an empty list gives
            ' False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 変更があるか
        ''' </summary>
        ''' <returns>False:変更なし、True:Modify or Append or Delete があった</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' True as soon as any entry is Modified, Appended or Deleted; an empty list gives
            ' False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region
    End Class


End Namespace
