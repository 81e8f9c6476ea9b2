' Models one tray, made of an ID, a media type and a nested CSpecialSize, plus a typed collection
' of trays. A tray's Copy and Equals handle the two strings directly and pass the special size to
' CSpecialSize.Copy and CSpecialSize.Equals, which in turn call into CCommonDimension. The
' collection wraps CollectionBase, and its Copy and Equals walk the trays by position through each
' tray's own Copy and Equals.
Option Explicit On 

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace AdminSetting.Permanent.Parameter

    '*********************************************************************************
    '* [クラス名]                                                                    *
    '*      CTraySetting                                                             *
    '*                                                                               *
    '* [変更履歴]                                                                    *
    '*                                                                               *
    '*********************************************************************************
    <Serializable(), Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CTraySetting

#Region "Bindingプロパティ 対応"
#Region "変数"
        ''' <summary>
        ''' TrayID
        ''' </summary>
        Private myTrayID As String
        ''' <summary>
        ''' MediaType
        ''' </summary>
        Private myMediaType As String
        ''' <summary>
        ''' SpecialSize
        ''' </summary>
        Private mySpecialSize As CSpecialSize
#End Region

#Region "プロパティ"
        ''' <summary>TrayID</summary>
        Public Property TrayID() As String
            Get
                Return myTrayID
            End Get
            Set(ByVal Value As String)
                myTrayID = Value
            End Set
        End Property
        ''' <summary>MediaType</summary>
        Public Property MediaType() As String
            Get
                Return myMediaType
            End Get
            Set(ByVal Value As String)
                myMediaType = Value
            End Set
        End Property
        ''' <summary>SpecialSize</summary>
        Public Property SpecialSize() As CSpecialSize
            Get
                Return mySpecialSize
            End Get
            Set(ByVal Value As CSpecialSize)
                mySpecialSize = Value
            End Set
        End Property
#End Region
#End Region

#Region "関数"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            myTrayID = ""
            myMediaType = ""
            ' SpecialSize starts as a new CSpecialSize, which creates its own dimension, so Copy
            ' and Equals have objects to call into. Assigning Nothing makes both methods throw.
            mySpecialSize = New CSpecialSize
        End Sub

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>トレイ設定クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTraySetting
            Dim objInfo As New CTraySetting

            With objInfo
                .TrayID = Me.TrayID
                .MediaType = Me.MediaType
                ' The copy gets a new CSpecialSize from CSpecialSize.Copy with the same auto,
                ' size-code and feed-direction text, so reassigning those on the copy's special
                ' size leaves Me untouched.
                .SpecialSize = Me.SpecialSize.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">CTraySettingクラス</param>
        ''' <returns>True:等価 False:等価でない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTraySetting) As Boolean
            ' objInfo must not be Nothing. The method returns at the first field that differs.
            With objInfo
                ' The comparison is ordinal, so TrayID "1" and "01" are unequal.
                If Me.TrayID.Equals(.TrayID) = False Then
                    Return False
                End If

                If Me.MediaType.Equals(.MediaType) = False Then
                    Return False
                End If

                ' Uses the typed Equals of CSpecialSize, which checks its three strings and its
                ' dimension in turn.
                If Me.SpecialSize.Equals(.SpecialSize) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class

    '*********************************************************************************
    '* [クラス名]                                                                    *
    '*      CTraySettingCollection                                                   *
    '*                                                                               *
    '* [変更履歴]                                                                    *
    '*                                                                               *
    '*********************************************************************************
    <Serializable(), Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CTraySettingCollection
        Inherits System.Collections.CollectionBase

#Region "関数"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' The underlying list starts empty, so Count is 0.
            MyBase.New()
        End Sub

        ''' <summary>
        ''' インデックス処理
        ''' </summary>
        ''' <param name="index">位置指定</param>
        ''' <value>クラスCTraySetting</value>
        ''' <returns>クラスCTraySetting</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CTraySetting
            Get
                ' The cast assumes each stored object is a CTraySetting. An index outside 0 to
                ' Count-1 throws ArgumentOutOfRangeException.
                Return CType(List.Item(index), CTraySetting)
            End Get
            Set(ByVal Value As CTraySetting)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 新規生成、追加処理
        ''' </summary>
        ''' <param name="value">追加する値</param>
        ''' <returns>コレクションのインデックス0～</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CTraySetting) As Integer
            ' Returns the new item's position, which is the old Count. CollectionBase rejects
            ' Nothing with ArgumentNullException.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 検索処理
        ''' </summary>
        ''' <param name="value">キーとなる値</param>
        ''' <returns>見つかった場合0～ 見つからない場合 -1</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CTraySetting) As Integer
            ' Matching is by reference, because the list calls Object.Equals(Object) and
            ' CTraySetting only adds a typed overload. A copied tray with identical fields yields
            ' -1, and Contains and Remove behave the same way.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert処理
        ''' </summary>
        ''' <param name="index">位置指定</param>
        ''' <param name="value">値</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTraySetting)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除処理
        ''' </summary>
        ''' <param name="value">検索キー</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CTraySetting)
            ' CollectionBase throws ArgumentException when the tray is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 検索処理
        ''' </summary>
        ''' <param name="value">キーとなる値</param>
        ''' <returns>真、偽</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CTraySetting) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>CTraySettingCollection</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTraySettingCollection
            Dim objInfo As New CTraySettingCollection

            Dim ii As Integer
            For ii = 0 To Me.Count - 1
                ' Each tray's Copy builds a new tray with its own CSpecialSize, so the result
                ' shares no trays with Me. A Nothing item would throw here.
                objInfo.Add(Me.Item(ii).Copy())
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">CTraySettingCollection</param>
        ''' <returns>True:等価 False:等価でない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTraySettingCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            ' Counts must match first. Two empty collections compare equal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim ii As Integer
            For ii = 0 To Me.Count - 1
                ' Trays are compared by position with the typed Equals, so [A, B] against [B, A]
                ' returns False.
                If Not objInfo.Item(ii).Equals(Me.Item(ii)) Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region

    End Class

End Namespace
