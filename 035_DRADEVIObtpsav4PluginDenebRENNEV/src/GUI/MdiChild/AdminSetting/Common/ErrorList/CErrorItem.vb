' Holds one validation error for the admin settings screens. It records which setting kind the
' error belongs to (AdminType), which element within that kind (ItemIndex), the resource code for
' the message and free detail text. The collection class stores these items in order, searches
' them by AdminType and ItemIndex, and deep-copies them through Copy, so an edited copy never
' changes the original list.
Option Strict On
Option Explicit On

Namespace GUI.MdiChild.AdminSetting.Common.ErrorList
    ''' <summary>
    ''' Error項目クラス
    ''' </summary>
    Public Class CErrorItem

#Region "Varibales"

        ''' <summary>Adminタイプ</summary>
        Private myAdminType As CConst.TypeAdminSetting

        ''' <summary>項目インデックス</summary>
        Private myItemIndex As Integer

        ''' <summary>Resourceコード</summary>
        Private myResourceCode As String = ""

        ''' <summary>Error詳細情報</summary>
        Private myDetailMessage As String = ""

#End Region

#Region "Properites"

        ''' <summary>
        ''' Adminタイプを取得または設定します。
        ''' </summary>
        ''' <value>Adminタイプ</value>
        ''' <returns>Adminタイプ</returns>
        Public Property AdminType() As CConst.TypeAdminSetting
            Get
                Return Me.myAdminType
            End Get
            Set(value As CConst.TypeAdminSetting)
                Me.myAdminType = value
            End Set
        End Property

        ''' <summary>
        ''' 項目インデックスを取得または設定します。
        ''' </summary>
        ''' <value>項目インデックス</value>
        ''' <returns>項目インデックス</returns>
        Public Property ItemIndex() As Integer
            Get
                Return Me.myItemIndex
            End Get
            Set(value As Integer)
                Me.myItemIndex = value
            End Set
        End Property

        ''' <summary>
        ''' Resourceコードを取得または設定します。
        ''' </summary>
        ''' <value>Resourceコード</value>
        ''' <returns>Resourceコード</returns>
        Public Property ResourceCode() As String
            Get
                Return Me.myResourceCode
            End Get
            Set(value As String)
                Me.myResourceCode = value
            End Set
        End Property

        ''' <summary>
        ''' 詳細情報を取得または設定します。
        ''' </summary>
        ''' <value>詳細情報</value>
        ''' <returns>詳細情報</returns>
        Public Property DetailMessage() As String
            Get
                Return Me.myDetailMessage
            End Get
            Set(value As String)
                Me.myDetailMessage = value
            End Set
        End Property

#End Region

#Region "Public Methods"

        ''' <summary>
        ''' コピーデータを作成します。
        ''' </summary>
        ''' <returns>コピーデータ</returns>
        Public Function Copy() As CErrorItem

            ' Copy builds a fresh instance and assigns all four values through the properties.
            ' Strings are immutable in .NET, so sharing the two string references is enough to
            ' make the copy independent.
            Dim objRet As New CErrorItem()

            objRet.AdminType = AdminType
            objRet.ItemIndex = ItemIndex
            objRet.ResourceCode = ResourceCode
            ' A property added to this class must also be copied here, or copies made by the
            ' collection's Copy will lose it without any error.
            objRet.DetailMessage = DetailMessage

            Return objRet

        End Function

#End Region

    End Class
End Namespace
