' Keeps address-book entries in a typed list built on CollectionBase. It adds a copy that
' duplicates each entry, position-by-position equality, counts of registered entries, and error
' and edit queries that scan the items. It implements ICopyPastable: VersionKey and DataCount
' describe the data, and Clone delegates to Copy.
Option Strict On

Imports System.Runtime.Serialization

Namespace Address
    ''' <summary>
    ''' [C_C_36]アドレス帳情報コレクションクラス
    ''' </summary>
    <Serializable(), _
    System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Address")> _
    Public Class CAbbrCollection
        Inherits System.Collections.CollectionBase
        Implements ICopyPastable

        ''' <summary>
        ''' Upper bound on entries for callers; none of this class's methods consult it.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000

        Default Public Property Item(ByVal index As Integer) As CAbbr
            Get
                ' An index outside 0 to Count-1 makes the underlying list throw
                ' ArgumentOutOfRangeException.
                Return CType(list.Item(index), CAbbr)
            End Get
            Set(ByVal Value As CAbbr)
                list.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CAbbr) As Integer
            Return list.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains rely on the list's Object.Equals. CAbbr declares
        ''' Equals(CAbbr) rather than overriding Object.Equals, so these match by reference, not by
        ''' content.
        ''' </summary>
        Public Function IndexOf(ByVal value As CAbbr) As Integer
            Return list.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            list.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAbbr)
            list.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAbbr) As Boolean
            Return list.Contains(value)
        End Function

        ''' <summary>
        ''' Keeps the original order and puts each entry's Copy, not the entry itself, into the new
        ''' collection.
        ''' </summary>
        Public Function Copy() As CAbbrCollection
            Dim Dest As New CAbbrCollection
            For i As Integer = 0 To Me.Count - 1
                Dest.Add(Me(i).Copy)
            Next
            Return Dest
        End Function

        ''' <summary>
        ''' Nothing or a different count gives False. Otherwise items are compared pairwise at the
        ''' same index with CAbbr.Equals, so order matters and edit flags are ignored.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAbbrCollection) As Boolean

            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Me.Count Then Return False

            For Index As Integer = 0 To Me.Count - 1
                If objInfo(Index).Equals(Item(Index)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' 登録アドレス数の取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            ' Counts Registered entries only. Example: Registered, Appended, Registered gives 2;
            ' the Modified and Appended states are not counted.
            Dim ReturnValue As Integer = 0
            For Index As Integer = 0 To Me.Count - 1
                If Me(Index).EditFlag = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Registered Then ReturnValue += 1
            Next
            Return ReturnValue
        End Function

        ''' <summary>
        ''' 指定送信モードの登録アドレス数の取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            ' Nothing or "" returns 0 at once. Otherwise the count uses the same Registered rule
            ' plus an exact match on SendMode, for example "Email".
            If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then Return 0
            Dim ReturnValue As Integer = 0
            For Index As Integer = 0 To Me.Count - 1
                If Me(Index).EditFlag = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Registered AndAlso CountSendMode.Equals(Me(Index).SendConfiguration.AddressInfo.SendMode) Then ReturnValue += 1
            Next
            Return ReturnValue
        End Function

        ''' <summary>
        ''' Stops at the first entry in an error state; an empty collection gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            For ii As Integer = 0 To Me.Count - 1
                If Me.Item(ii).IsError Then Return True
            Next
            Return False
        End Function
        Public Function IsEdited() As Boolean
            For ii As Integer = 0 To Me.Count - 1
                If Me.Item(ii).IsEdited Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Returns the first entry whose number equals the key as text, or Nothing if there is
        ''' none. "12" does not match "0012". A Nothing key throws NullReferenceException.
        ''' </summary>
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                For ii As Integer = 0 To Me.Count - 1
                    If key.Equals(Me.Item(ii).AbbrNo) Then Return Me.Item(ii)
                Next
                Return Nothing
            End Get
        End Property

#Region " ICloneable/ ISerializable/ ICopyPastable の実装 "
        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            Return "DataObjectV2"
        End Function

        ''' <summary>
        ''' 複製を作成します
        ''' </summary>
        ''' <returns>複製</returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Me.Copy
        End Function

        ''' <summary>
        ''' Serialize
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext) Implements ISerializable.GetObjectData
            ' Records only the type on info; no item values are written to it.
            info.SetType(GetType(CAbbrCollection))
        End Sub


        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            Return Me.Count
        End Function

#End Region
    End Class
End Namespace
