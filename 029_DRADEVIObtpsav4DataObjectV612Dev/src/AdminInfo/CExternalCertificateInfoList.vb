' Keeps an ordered list of external certificate entries on top of CollectionBase, so every member
' below reads and writes the base class's untyped List. The typed members (Item, Add, IndexOf,
' Insert, Remove, Contains) limit what callers can pass in through this class. CollectionBase
' rejects Nothing in Add, Insert and the Item setter with ArgumentNullException. Copy and Equals
' rely on that, because they call methods on each element without checking for Nothing. Copy
' builds a second list from each element's own Copy. Equals compares two lists position by
' position.
Namespace AdminInfo

    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.AdminInfo")> _
    Public Class CExternalCertificateInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As ExternalCertificateInfo.CExternalCertificateInfo
            Get
                ' The cast is needed because the base List stores Object. An index outside 0 to
                ' Count - 1 makes the base list throw ArgumentOutOfRangeException.
                Return CType(MyBase.List(index), ExternalCertificateInfo.CExternalCertificateInfo)
            End Get
            Set(ByVal vValue As ExternalCertificateInfo.CExternalCertificateInfo)
                MyBase.List(index) = vValue
            End Set
        End Property

        ''' <summary>
        ''' 追加する
        ''' </summary>
        ''' <param name="value">パケット</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            ' Returns the position of the new element, which equals the Count before the call. For
            ' example, adding to a list of 2 returns 2.
            Return (MyBase.List.Add(value))
        End Function

        ''' <summary>
        '''  オブジェクトが最初に出現する位置のインデックスを返す
        ''' </summary>
        ''' <param name="value">パケット</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            ' Returns -1 when the value is not found.
            Return (MyBase.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 要素の挿入
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <param name="value">パケット</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            MyBase.List.Insert(index, value)
        End Sub
        
        Public Sub Remove(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            ' Removes only the first match. CollectionBase throws ArgumentException when the value
            ' is not in the list, so check with Contains first when it may be absent.
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
            Return (MyBase.List.Contains(value))
        End Function

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CExternalCertificateInfoList
            ' The result is a new list, so adding to it or removing from it leaves this list
            ' unchanged. A list with no elements gives an empty copy.
            Dim objCopy As New CExternalCertificateInfoList
            For i As Integer = 0 To Me.Count - 1
                ' Each element goes through its own Copy, so the new list does not share element
                ' instances with this one.
                objCopy.Add(Me.Item(i).Copy)
            Next
            Return objCopy
        End Function

        ''' <summary>
        ''' 同値比較する
        ''' </summary>
        ''' <param name="objInfo">比較用パラメータ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean
            ' A Nothing argument counts as unequal instead of throwing.
            If objInfo Is Nothing Then
                Return False
            End If

            ' Checking the counts first keeps objInfo.Item(i) inside the range in the loop below.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' The comparison follows list order, so [A, B] and [B, A] are unequal even when
                ' they hold the same entries. The element type's own Equals decides each pair.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            ' Reached when every position matched, and also when both lists are empty.
            Return True
        End Function

    End Class

End Namespace
