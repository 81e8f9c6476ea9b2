' Holds address-book entries (CAbbr) in a typed list built on CollectionBase. It answers questions
' about the whole set: how many entries are registered, optionally per send mode, whether any
' entry is edited or in error, how many carry certificate data, and which entry has a given
' AbbrNo. Each of these walks the list in order and reads the entries' current flags and settings
' at call time. Copy and Clone build a new collection of per-entry copies, and Equals compares two
' collections position by position. The ICopyPastable members let the collection take part in copy
' and paste under the version tag DataObjectV67.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace Address


    <Serializable(), XmlType(Namespace:="DataObjectV67.Device.Address")> _
    Public Class CAbbrCollection
        Inherits CollectionBase
        Implements ICopyPastable

        ''' <summary>
        ''' Upper bound on entries, kept as a public constant; no member in this class reads it.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000
        Public Default Property Item(ByVal index As Integer) As CAbbr
            Get
                ' The cast assumes each stored item is a CAbbr, which holds while items go in
                ' through the typed members here. An index outside 0 to Count-1 is rejected by the
                ' underlying list.
                Return CType(List(index), CAbbr)
            End Get
            Set(ByVal Value As CAbbr)
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CAbbr) As Integer
            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CAbbr) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CAbbr)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CAbbr) As Boolean
            Return (List.Contains(value))
        End Function
        Public Function Copy() As CAbbrCollection
            ' Deep copy: each entry's own Copy is added in the same order, so editing the result
            ' never changes the entries of this collection.
            Dim _copy As New CAbbrCollection
            For Index As Integer = 0 To Count - 1
                _copy.Add(Me.Item(Index).Copy)
            Next
            Return _copy
        End Function
        ''' <summary>
        ''' Equal only when the other collection is not Nothing, has the same Count and holds an
        ''' equal entry at each position. Order matters, so [A, B] and [B, A] differ. Each pair is
        ''' compared by calling Equals on the argument's entry with this collection's entry.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            Else
                If objInfo.Count <> Count Then
                    Return False
                Else
                    For Index As Integer = 0 To Count - 1
                        If Not objInfo.Item(Index).Equals(Item(Index)) Then
                            Return False
                        End If
                    Next
                End If
            End If
            Return True
        End Function

        Public Function GetEntryCount() As Integer
            ' Counts only entries whose EditFlag is exactly Registered; Appended or Modified
            ' entries are left out. For flags Registered, Appended, Registered the result is 2.
            Dim _count As Integer = 0
            For Cnt As Integer = 0 To Count - 1
                If Me.Item(Cnt).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    _count = _count + 1
                End If
            Next
            Return _count
        End Function

        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            ' A Nothing or empty send mode counts nothing, so a blank mode never matches any
            ' entry.
            If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then Return 0
            Dim _count As Integer = 0
            For Cnt As Integer = 0 To Count - 1
                ' An entry counts when it is Registered and its SendMode equals the given string
                ' under String.Equals.
                If Me.Item(Cnt).EditFlag = CEnumDefine.EEditFlag.Registered AndAlso CountSendMode.Equals(Me.Item(Cnt).SendConfiguration.AddressInfo.SendMode) Then
                    _count = _count + 1
                End If
            Next
            Return _count
        End Function

        Public Function IsError() As Boolean
            ' Returns True at the first entry that reports an error; an empty collection gives
            ' False.
            For Cnt As Integer = 0 To Count - 1
                If Me.Item(Cnt).IsError() = True Then
                    Return True
                End If
            Next
            Return False
        End Function

        Public Function IsEdited() As Boolean
            ' Returns True at the first edited entry; an empty collection gives False.
            For Cnt As Integer = 0 To Count - 1
                If Me.Item(Cnt).IsEdited() = True Then
                    Return True
                End If
            Next
            Return False
        End Function

#Region "Helper"
        '********************************************************************
        '
        '--------------------------------------------------------------------
        ' AbbrNo参照
        '--------------------------------------------------------------------
        '********************************************************************
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                ' Linear scan that returns the first entry whose AbbrNo equals key, or Nothing
                ' when none does. key must not be Nothing, since Equals is called on it.
                For Cnt As Integer = 0 To Count - 1
                    If key.Equals(Me.Item(Cnt).AbbrNo) Then
                        Return Me.Item(Cnt)
                    End If
                Next
                Return Nothing
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Versionを文字列で返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            ' Fixed tag naming this data-object version for the copy-and-paste contract.
            Return "DataObjectV67"
        End Function

        Public Function Clone() As Object Implements ICopyPastable.Clone
            ' Hands out a deep copy through Copy, so pasted data does not share entries with this
            ' collection.
            Return Me.Copy
        End Function

        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements ICopyPastable.GetObjectData
            ' Only records the type to serialize as; no entry values are added to info.
            info.SetType(GetType(CAbbrCollection))
        End Sub

        ''' <summary>
        ''' 内包しているデータ数を返す
        ''' </summary>
        ''' <remarks></remarks>
        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            ' Counts every entry whatever its edit flag, unlike GetEntryCount.
            Return Me.Count
        End Function


        ''' <summary>
        ''' 中身のSmime設定を調べて署名暗号データ保有数を返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSmimeDataCount() As Integer
            ' Each entry adds at most one. Its own CertificationData is checked first and, only if
            ' that is empty, the address-book SmimeSetting CertData. An entry holding both still
            ' counts once, because Continue For skips the second check.
            Dim _ret As Integer = 0

            Dim _One As CAbbr
            ' For Each casts each list item to CAbbr. SendConfiguration and AddressInfo are
            ' dereferenced without checks, so every entry must have them set.
            For Each _One In Me.List

                ' 自分で設定しているSMimeを持っているか? 
                If _One.SendConfiguration.AddressInfo.CertificationData IsNot Nothing _
                     AndAlso _One.SendConfiguration.AddressInfo.CertificationData.Length > 0 Then
                    ' あるとき
                    _ret += 1
                    Continue For
                End If

                ' アドレス帳に設定していたSmimeを持っているか?
                If _One.SendConfiguration.AddressInfo.SmimeSetting.CertData IsNot Nothing _
                     AndAlso _One.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length > 0 Then
                    ' あるとき
                    _ret += 1
                    Continue For
                End If

            Next

            Return _ret
        End Function


    End Class


End Namespace
