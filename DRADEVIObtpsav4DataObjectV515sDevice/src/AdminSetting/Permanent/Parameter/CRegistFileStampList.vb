' Keeps CRegistFileStamp objects in an ordered, typed list built on CollectionBase. The typed
' members pass straight to the inner list, Copy fills a new list with copies of each stamp, and
' Equals compares two lists position by position.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' 登録ユーザースタンプの情報を保持するListクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CRegistFileStampList
        Inherits CollectionBase

#Region "Constructor"
        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub
#End Region

#Region "Properties(CollectionBase)"
        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CRegistFileStamp
            Get
                ' CollectionBase throws ArgumentOutOfRangeException for an index below 0 or not
                ' below Count.
                Return CType(List.Item(index), CRegistFileStamp)
            End Get
            Set(ByVal Value As CRegistFileStamp)
                List.Item(index) = Value
            End Set
        End Property
#End Region

#Region "Method(CollectionBase)"
        ''' <summary>
        ''' 追加メソッド
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CRegistFileStamp) As Integer
            ' Returns the index the stamp was stored at; CollectionBase rejects Nothing with
            ' ArgumentNullException.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove match by Object.Equals, which CRegistFileStamp does not
        ''' override, so they find only the same instance, not an equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CRegistFileStamp) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CRegistFileStamp)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removing a stamp that is not in the list makes CollectionBase throw ArgumentException.
        ''' </summary>
        Public Sub Remove(ByVal value As CRegistFileStamp)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CRegistFileStamp) As Boolean
            Return List.Contains(value)
        End Function
#End Region

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CRegistFileStampList
            Dim objInfos As CRegistFileStampList = New CRegistFileStampList
            Dim i As Integer
            For i = 0 To Count - 1
                ' Each stamp is taken through its own Copy, so the new list shares no stamp
                ' objects with this one.
                objInfos.Add(Me.Item(i).Copy)
            Next
            Return objInfos
        End Function

        ''' <summary>
        ''' 同値判定
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CRegistFileStampList) As Boolean
            If objInfo Is Nothing Then Return False
            ' Lists of different length are unequal at once; two empty lists are equal.
            If objInfo.Count <> Count Then Return False

            Dim i As Integer
            For i = 0 To Count - 1
                ' Order matters: [A, B] and [B, A] are equal only if A and B are themselves equal,
                ' because index i is compared only with index i.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next

            Return True
        End Function
#End Region
    End Class

End Namespace
