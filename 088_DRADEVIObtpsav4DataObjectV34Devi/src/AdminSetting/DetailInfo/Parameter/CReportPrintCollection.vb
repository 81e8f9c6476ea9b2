' Keeps an ordered list of report print titles as plain strings on CollectionBase, with typed
' accessors that XmlSerializer uses to write and rebuild the list. Because the items are strings,
' searching, Copy and Equals all work on values rather than on instances. Copy puts the same
' titles into a new collection, and Equals compares titles position by position after checking the
' counts.
Option Explicit On

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' レポート印刷の情報コレクションクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV34.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CReportPrintCollection
        Inherits System.Collections.CollectionBase


#Region " Property "

        ''' <summary>
        ''' インデックス定義
        ''' </summary>
        ''' <param name="index">インデックス値</param>
        ''' <value>String</value>
        ''' <returns>レポート印刷のタイトル</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As String
            Get
                ' CStr turns the stored object back into a String; a Nothing entry comes back as
                ' Nothing.
                Return CStr(List.Item(index))
            End Get
            Set(ByVal Value As String)
                List(index) = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' オブジェクトをコレクションに追加します
        ''' </summary>
        ''' <param name="value">レポート印刷のタイトル</param>
        ''' <returns>追加された位置のインデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As String) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' インデックスの位置を取得し返します。
        ''' </summary>
        ''' <param name="value">レポート印刷のタイトル</param>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As String) As Integer
            ' String overrides Equals, so IndexOf, Contains and Remove match any title with the
            ' same characters, not only the same instance; matching is ordinal and case-sensitive.
            Return List.IndexOf(value)
        End Function
        ''' <summary>
        ''' 指定されたインデックスの位置にオブジェクトを挿入します
        ''' </summary>
        ''' <param name="index">レポート印刷タイトルの列のインデックス</param>
        ''' <param name="value">レポート印刷のタイトル</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' 指定されたオブジェクトをコレクションから削除します
        ''' </summary>
        ''' <param name="value">レポート印刷タイトルの列から削除したいオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As String)
            ' With duplicate titles only the first match is removed, and a title that is not
            ' present makes CollectionBase throw ArgumentException.
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' 指定されたオブジェクトがコレクション内にあるかどうかを判断します
        ''' </summary>
        ''' <param name="value">レポート印刷のタイトル</param>
        ''' <returns>レポート印刷タイトルの値</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As String) As Boolean
            Return List.Contains(value)
        End Function
#Region "Copy"
        ''' <summary>
        ''' Item.レポート印刷クラスをコピーする
        ''' </summary>
        ''' <returns>レポート印刷の情報コレクションクラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CReportPrintCollection
            Dim [myClass] As New CReportPrintCollection
            For i As Integer = 0 To Count - 1
                ' Titles are immutable strings, so putting the same values into the new list
                ' already makes it independent of this one.
                [myClass].Add(Me.Item(i))
            Next
            Return [myClass]
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Item.オブジェクト同値を行う
        ''' </summary>
        ''' <param name="objInfo">レポート印刷の情報コレクションクラス</param>
        ''' <returns>True：同値、False：非同値</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CReportPrintCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            ' Different counts return False before the loop, so both indexers stay in range; two
            ' empty collections are equal.
            If objInfo.Count <> Count Then
                Return False
            End If

            For i As Integer = 0 To Count - 1
                ' Example: {"Daily", "Monthly"} against {"Daily", "monthly"} fails at index 1,
                ' because the comparison is case-sensitive.
                If Not (objInfo.Item(i).Equals(Me.Item(i))) Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region
    End Class
End Namespace
