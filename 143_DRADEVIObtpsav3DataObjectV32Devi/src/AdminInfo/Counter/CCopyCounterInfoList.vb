' Keeps a device's copy counters as a typed CollectionBase of CCopyCounterInfo items, with
' element-wise Copy and Equals. GetByType returns the count of the first item whose Type matches
' the name of an ETotalCopyCounterType member. That lookup reads each item's Type and Count,
' converting the count to Long.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter

    ''' <summary>
    ''' CopyCounterノード　リスト
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "CCopyCounterInfoListのデフォルトプロパティ(Item(Index) インデクサ)"
        Default Public Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo
            Get
                Return MyBase.List(index)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo)
                MyBase.List(index) = Value
            End Set
        End Property
#End Region

#Region "メソッド"

        ''' <summary>
        ''' CCopyCounterInfoオブジェクトをCCopyCounterInfoListの末尾に追加します。
        ''' </summary>
        Public Function Add(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo) As Integer
            ' Returns the index of the new item, which equals Count before adding.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' 指定されたCCopyCounterInfoインスタンスの最初に出現する位置を返します。
        ''' </summary>
        Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' CCopyCounterInfoオブジェクトをIndexで指定された位置に挿入します。
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定されたCCopyCounterInfoオブジェクトを削除します。
        ''' </summary>
        Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo)
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定されたCCopyCounterInfoオブジェクトが存在するかどうかを返します。
        ''' </summary>
        Public Function Contains(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo) As Boolean
            Return MyBase.List.Contains(value)
        End Function

#End Region

#Region "IEqualable/IClone"

        ''' <summary>
        ''' Each item is copied with its own Copy and added in the same order; an empty list gives
        ''' an empty copy.
        ''' </summary>
        Public Function Copy() As CCopyCounterInfoList
            Dim objInfoCopies As New CCopyCounterInfoList()
            For i As Integer = 0 To Me.Count - 1
                objInfoCopies.Add(Me(i).Copy())
            Next
            Return objInfoCopies
        End Function

        ''' <summary>
        ''' CCopyCounterInfoListの比較を行います.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean

            ' Nothing is unequal. Differing counts are unequal without visiting items, and two
            ' empty lists are equal.
            If objInfo Is Nothing Then
                Return False
            End If

            If Not objInfo.Count = Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' Comparison is positional, with the argument's item as the receiver of Equals.
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

#End Region

#Region "独自"

        ''' <summary>
        ''' 指定された種別のカウンタ値を返します。該当なしの場合は-1を返します。
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long
            ' Only the enum member's name is matched, never its number. For MonoColorLarge the
            ' search looks for an item whose Type equals "MonoColorLarge".
            Dim strType As String = _Type.ToString()
            ' Scans from index 0 and returns the first match, so when two items share a type the
            ' later ones are ignored.
            For i As Integer = 0 To Me.Count - 1
                If Me(i).Type.Equals(strType) Then
                    ' Convert.ToInt64 turns Count into a Long; a value it cannot convert throws
                    ' instead of yielding -1.
                    Return Convert.ToInt64(Me(i).Count)
                End If
            Next
            ' -1 means no item matched, which includes an empty list.
            Return -1
        End Function

        ''' <summary>
        ''' Renaming a member changes the text GetByType looks for; the assigned numbers play no
        ''' part in the lookup.
        ''' </summary>
        Public Enum ETotalCopyCounterType As Integer
            BwTotal = 0
            FullColorTotal = 1
            MonoColorTotal = 2
            BiColorTotal = 3
            Total = 4
            BwLarge = 5
            FullColorLarge = 6
            MonoColorLarge = 7
            BiColorLarge = 8
        End Enum

#End Region

    End Class

End Namespace
