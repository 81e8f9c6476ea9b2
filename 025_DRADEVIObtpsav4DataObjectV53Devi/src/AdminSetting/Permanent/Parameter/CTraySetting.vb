' Holds one tray's ID, media type and a nested special size object, plus a CollectionBase-derived
' list of such trays. The tray's Copy and Equals hand the special size to its own Copy and Equals,
' and the collection copies and compares element by element in position order. IndexOf, Contains
' and Remove rely on Object.Equals, which is not overridden, so they find a tray by instance
' rather than by its values.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' トレイ設定情報
    ''' </summary>
    Public Class CTraySetting
#Region "Members"
        Private myTrayID As String = ""
        Private myMediaType As String = ""
        ''' <summary>
        ''' Created with the instance; Copy and Equals call into it without a Nothing check.
        ''' </summary>
        Private mySpecialSize As New CSpecialSize
#End Region

#Region "Properties"
        ''' <summary>トレイ番号</summary>
        Public Property TrayID() As String
            Get
                Return Me.myTrayID
            End Get
            Set(ByVal Value As String)
                Me.myTrayID = Value
            End Set
        End Property
        ''' <summary>社内表示</summary>
        Public Property MediaType() As String
            Get
                Return Me.myMediaType
            End Get
            Set(ByVal Value As String)
                Me.myMediaType = Value
            End Set
        End Property

        ''' <summary>トレイの状態</summary>
        Public Property SpecialSize() As CSpecialSize
            Get
                Return mySpecialSize
            End Get
            Set(ByVal Value As CSpecialSize)
                mySpecialSize = Value
            End Set
        End Property
#End Region

#Region "Functions"
        ''' <summary>
        ''' トレイ設定情報の新規インスタンスを生成します
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 情報をコピーし、新規インスタンスを返します。
        ''' </summary>
        Public Function Copy() As CTraySetting
            Dim objNewInstance As New CTraySetting
            With objNewInstance
                .TrayID = Me.TrayID
                .MediaType = Me.MediaType
                ' The special size is taken from its own Copy rather than by sharing the reference
                ' held here.
                .SpecialSize = Me.SpecialSize.Copy
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' 等価比較をする
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        Public Overloads Function Equals(ByVal objInfo As CTraySetting) As Boolean
            With objInfo
                ' objInfo, TrayID, MediaType and SpecialSize must all be non-Nothing; the
                ' comparison stops at the first differing field.
                If Not Me.TrayID.Equals(.TrayID) Then
                    Return False
                End If
                If Not Me.MediaType.Equals(.MediaType) Then
                    Return False
                End If
                If Not Me.SpecialSize.Equals(objInfo.SpecialSize) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class


    ''' <summary>
    ''' トレイ設定コレクション
    ''' </summary>
    Public Class CTraySettingCollection
        Inherits System.Collections.CollectionBase

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "Properties"
        ''' <summary>
        ''' トレイ設定情報を取得します
        ''' </summary>
        ''' <param name="index">インデックス</param>
        Default Public Property Item(ByVal index As Integer) As CTraySetting
            Get
                ' index must lie in 0 to Count - 1; otherwise the underlying list throws
                ' ArgumentOutOfRangeException.
                Return CType(Me.List(index), CTraySetting)
            End Get

            Set(ByVal Value As CTraySetting)
                Me.List(index) = Value
            End Set
        End Property

#End Region

#Region "Method"
        ''' <summary>
        ''' トレイ設定情報を追加します
        ''' </summary>
        ''' <param name="value">トレイ設定情報</param>
        Public Function Add(ByVal value As CTraySetting) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' 値がトレイ設定コレクション内に存在する場合に、最初に見つかるインデックスを返します
        ''' </summary>
        ''' <param name="value">トレイ設定情報</param>
        Public Function IndexOf(ByVal value As CTraySetting) As Integer
            ' Matching uses Object.Equals, so only the same CTraySetting instance is found, not a
            ' tray with equal values.
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' トレイ設定情報を挿入します
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <param name="value">トレイ設定情報を追加します</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTraySetting)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' トレイ設定情報オブジェクトを指定して、トレイ設定コレクションから最初に見つかったトレイ設定情報を削除します
        ''' </summary>
        ''' <param name="value">トレイ設定情報</param>
        Public Sub Remove(ByVal value As CTraySetting)
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' トレイ設定情報オブジェクトがトレイ設定コレクション内にあるかどうかを判断します
        ''' </summary>
        ''' <param name="value">トレイ設定情報</param>
        Public Function Contains(ByVal value As CTraySetting) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' トレイ設定情報をコピーし、新規インスタンスを返します
        ''' </summary>
        Public Function Copy() As CTraySettingCollection
            Dim objNewInstance As New CTraySettingCollection()
            Dim i As Integer = 0
            For i = 0 To Me.Count - 1 Step 1
                ' Each tray is copied through CTraySetting.Copy, so the new collection holds its
                ' own tray instances.
                objNewInstance.Add(Me.Item(i).Copy)
            Next
            Return (objNewInstance)
        End Function

        ''' <summary>
        ''' トレイ設定コレクションの等価比較をします
        ''' </summary>
        ''' <param name="objInfo">トレイ設定コレクション比較対象</param>
        Public Overloads Function Equals(ByVal objInfo As CTraySettingCollection) As Boolean

            'コレクション内の要素数が異なる場合
            If objInfo Is Nothing Then
                ' Nothing or a different count gives False before any tray is compared.
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim i As Integer = 0
            For i = 0 To Me.Count - 1
                ' Trays are compared at the same index, so order matters; elements on both sides
                ' must be non-Nothing.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

#End Region

    End Class

End Namespace
