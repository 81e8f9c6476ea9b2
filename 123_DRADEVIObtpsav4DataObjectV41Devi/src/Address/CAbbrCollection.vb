' Holds an ordered, typed list of CAbbr entries and answers questions about the whole list: a deep
' copy, an element-wise comparison, counts of registered entries (optionally filtered by send
' mode) or of entries with certificate data, and whether any entry is in error or edited. Every
' query walks the list in index order and reads each entry's EditFlag, IsError, IsEdited or
' SendConfiguration, so those calls need the entries and their SendConfiguration.AddressInfo to be
' non-null. Clone and DataCount expose Copy and Count through ICopyPastable, so a copy-and-paste
' of the list produces independent entries.
Option Explicit On
Option Strict On

Namespace Address
    <Serializable()> _
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.Address")> _
    Public Class CAbbrCollection
        Inherits System.Collections.CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

        Public Const COUNT_MAX As Integer = 2000

        ''' <summary>
        ''' Casts the stored object back to CAbbr; an index outside 0 to Count-1 raises the
        ''' underlying list's out-of-range exception.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CAbbr
            Get
                Return CType(List(index), CAbbr)
            End Get
            Set(ByVal value As CAbbr)
                List(index) = value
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

        ''' <summary>
        ''' Builds a deep copy by calling Copy on each entry in order, so edits to the result never
        ''' reach this collection's entries; an empty collection gives an empty copy.
        ''' </summary>
        Public Function Copy() As CAbbrCollection
            Dim objInfo As New CAbbrCollection()

            For i As Integer = 0 To (Count - 1)
                objInfo.Add(Me(i).Copy())
            Next i

            Return objInfo
        End Function

        ''' <summary>
        ''' Order matters: lists holding the same entries in a different order compare unequal, and
        ''' Nothing or a different Count returns False before any entry is examined.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To (Count - 1)
                If Not (objInfo(i).Equals(Me(i))) Then
                    Return False
                End If
            Next i

            Return True
        End Function

        ''' <summary>
        ''' Counts only entries whose EditFlag is exactly Registered; appended, modified and deleted
        ''' entries are left out, so the result can be smaller than DataCount.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim EntryCount As Integer = 0

            For i As Integer = 0 To Count - 1
                If Me(i).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                    EntryCount += 1
                End If
            Next i

            Return EntryCount
        End Function

        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            ' A Nothing or empty mode returns 0 at once instead of matching entries whose SendMode
            ' is empty.
            If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then
                Return 0
            End If

            Dim EntryCount As Integer = 0
            For i As Integer = 0 To Count - 1
                If Me(i).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                    ' The comparison is ordinal and case-sensitive: with mode Fax, two registered
                    ' entries whose SendMode is Fax and one whose SendMode is fax give 2.
                    If CountSendMode.Equals(Me(i).SendConfiguration.AddressInfo.SendMode) Then
                        EntryCount += 1
                    End If
                End If
            Next i

            Return EntryCount
        End Function

        ''' <summary>
        ''' Returns True at the first entry in error; an empty collection gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            For i As Integer = 0 To (Count - 1)
                If Me(i).IsError() Then
                    Return True
                End If
            Next i
            Return False
        End Function

        Public Function IsEdited() As Boolean
            For i As Integer = 0 To (Count - 1)
                If Me(i).IsEdited() Then
                    Return True
                End If
            Next i
            Return False
        End Function

        '-----------------------------------------------------------------------------------
        ' 概要    : 一件抽出処理 (アブレビNo.)
        ' 引数    : (string) AbbrNo
        ' Return  : (CAbbr) Nothing(存在しない)
        '-----------------------------------------------------------------------------------
        Public Overloads ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                ' A linear search that returns the first entry whose AbbrNo equals key, so when
                ' numbers are duplicated the later entries are never returned; key must not be
                ' Nothing because Equals is called on it.
                For CntIndex As Integer = 0 To (Count - 1)
                    If key.Equals(Me(CntIndex).AbbrNo) Then
                        Return Me(CntIndex)
                    End If
                Next CntIndex
                Return Nothing
            End Get
        End Property

        '-----------------------------------------------------------------------------------
        ' 概要    : 本体とのバージョン不一致確認キー
        ' 引数    : NONE
        ' Return  : (string) VersionKey
        ' 機能説明: バージョン不一致が起きた場合、エラー返却する値
        '-----------------------------------------------------------------------------------
        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            Return "DataObjectV41"
        End Function
#Region "ICopyPastable メンバー"

        ''' <summary>
        ''' Returns a deep copy through Copy rather than a shallow clone, so pasted data shares no
        ''' entries with the source.
        ''' </summary>
        Public Function Clone() As Object Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.Clone
            Return Copy()
        End Function

#End Region

#Region "ISerializable メンバー"

        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            info.SetType(GetType(CAbbrCollection))
        End Sub

        ''' <summary>
        ''' Counts every entry whatever its EditFlag, unlike GetEntryCount.
        ''' </summary>
        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            Return Count
        End Function

#End Region

        Public Function GetSmimeDataCount() As Integer

            Dim count As Integer = 0
            ' Each entry adds at most one to the count however much certificate data it holds; a
            ' Nothing or zero-length CertificationData leaves the entry out.
            For Each abbr As CAbbr In List

                ' 証明書指定が1件でもあればカウントする
                If Not abbr.SendConfiguration.AddressInfo.CertificationData Is Nothing AndAlso abbr.SendConfiguration.AddressInfo.CertificationData.Length > 0 Then
                    count += 1
                End If

            Next
            Return count

        End Function

    End Class

End Namespace
