' Keeps an ordered list of CAbbr entries on top of CollectionBase, with typed wrappers that pass
' straight through to the inner List. Copy and Equals work element by element in index order, and
' Clone, required by ICopyPastable, simply returns Copy. The counting and state methods scan the
' list and read each entry's EditFlag, error, edit, AbbrNo or certificate data, so their results
' reflect the collection as it stands at the moment of the call.
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace Address

    <Serializable(), System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV60.Device.Address")> _
    Public Class CAbbrCollection
        Inherits CollectionBase
        Implements ICopyPastable

#Region "Constants"
        Public Const COUNT_MAX As Integer = 2000
#End Region

#Region "公開関数"

#Region "オーバーライドされた関数(標準機能の追加･変更"

        Default Public Overloads Property Item(ByVal index As Integer) As CAbbr
            Get
                ' The cast is checked, and an index outside 0 to Count-1 makes the inner list
                ' throw ArgumentOutOfRangeException.
                Return CType(List.Item(index), CAbbr)
            End Get
            Set(ByVal Value As CAbbr)
                List.Item(index) = Value
            End Set
        End Property

        Public Overloads Function Add(ByVal value As CAbbr) As Integer
            Return List.Add(value)
        End Function

        Public Overloads Function IndexOf(ByVal value As CAbbr) As Integer
            Return List.IndexOf(value)
        End Function

        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            List.Insert(index, value)
        End Sub

        Public Overloads Sub Remove(ByVal value As CAbbr)
            List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As CAbbr) As Boolean
            Return List.Contains(value)
        End Function

#End Region

#Region "コピー･比較関数"
        Public Function Copy() As CAbbrCollection

            Dim ObjCopy As New CAbbrCollection

            'データのコピー
            For i As Integer = 0 To Me.Count - 1
                ' Adds the result of each element's own Copy in the same order, so indices in the
                ' copy line up with this collection.
                ObjCopy.Add(Me.Item(i).Copy())
            Next i

            Copy = ObjCopy
            ObjCopy = Nothing

        End Function

        ''' <summary>
        ''' Comparison is positional, so the same entries in a different order are unequal; a
        ''' Nothing argument or a different Count returns False before any element is compared.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAbbrCollection) As Boolean

            '---比較データが等しくない場合
            If objInfo Is Nothing = True Then
                Return False
            End If
            '---ぶら下がるデータ数が異なる場合
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            '---上記以外の場合は、全項目をチェック---
            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next i
            '---すべて等しい場合---
            Return True

        End Function

#End Region

#Region "実装関数:その他"
        ''' <summary>
        ''' Only entries whose EditFlag is exactly Registered are counted; entries in any other edit
        ''' state add nothing.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim _entryCount As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _entryCount += 1
                End If
            Next i
            Return _entryCount
        End Function

        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            ' A Nothing or empty mode returns 0 without scanning the list.
            If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then
                Return 0
            End If
            Dim _entryCount As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                ' Both conditions must hold, and String.Equals makes the mode match ordinal and
                ' case-sensitive; e.g. with three Registered entries whose SendMode is "A", "A"
                ' and "B", passing "A" gives 2.
                If Me.Item(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered AndAlso CountSendMode.Equals(Me.Item(i).SendConfiguration.AddressInfo.SendMode) Then
                    _entryCount += 1
                End If
            Next i
            Return _entryCount
        End Function

#End Region


#Region "実装関数:エラー回避＆状態取得"
        ''' <summary>
        ''' Returns True at the first entry in error, so later entries are not inspected; an empty
        ''' collection gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError Then Return True
            Next
            Return False
        End Function

        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Linear search that returns the first entry whose AbbrNo equals key, or Nothing if none
        ''' does; key must not be Nothing when the collection has entries, because key.Equals is
        ''' called on it.
        ''' </summary>
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                For i As Integer = 0 To Me.Count - 1
                    If key.Equals(Me.Item(i).AbbrNo) Then
                        Return Me.Item(i)
                    End If
                Next i
                Return Nothing
            End Get
        End Property

        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            Return "DataObjectV60"
        End Function

        Public Function Clone() As Object Implements ICopyPastable.Clone
            Return Me.Copy
        End Function

        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements ICopyPastable.GetObjectData
            ' Only the type is recorded; no member values are added to the serialization info.
            info.SetType(GetType(CAbbrCollection))
        End Sub

        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            Return Me.Count
        End Function
#End Region

#Region "Smime"
        Public Function GetSmimeDataCount() As Integer
            Dim count_ As Integer = 0
            Dim item_ As CAbbr

            For Each item_ In List
                ' The ElseIf makes an entry count once even when both CertificationData and
                ' SmimeSetting.CertData hold data; an entry counts when either is non-Nothing with
                ' length above zero, with CertificationData checked first.
                If (Not item_.SendConfiguration.AddressInfo.CertificationData Is Nothing) AndAlso (item_.SendConfiguration.AddressInfo.CertificationData.Length > 0) Then
                    count_ = count_ + 1
                ElseIf (Not item_.SendConfiguration.AddressInfo.SmimeSetting.CertData Is Nothing) AndAlso (item_.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length > 0) Then
                    count_ = count_ + 1
                End If
            Next

            Return count_
        End Function
#End Region

#End Region

    End Class

End Namespace
