Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 登録ユーザースタンプ（１件）の情報を保持するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Stamp")> _
    Public Class CRegistFileStamp

#Region "Member"
        ''' <summary>
        ''' 仮想ボックスに保存されたスタンプ登録画像のプレビュー表示時の画像ID
        ''' </summary>
        ''' <remarks></remarks>
        Private myDownloadFileID As String = ""

        ''' <summary>
        ''' Entry
        ''' </summary>
        ''' <remarks></remarks>
        Private myEntry As String = "True"

        ''' <summary>
        ''' 登録スタンプ名
        ''' </summary>
        ''' <remarks></remarks>
        Private myName As String = ""

        ''' <summary>
        ''' 登録画像サイズ
        ''' </summary>
        ''' <remarks></remarks>
        Private myImageSize As New CWidthHeightSize
#End Region

#Region "Properties"
        ''' <summary>
        ''' 仮想ボックスに保存されたスタンプ登録画像のプレビュー表示時の画像ID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DownloadFileID() As String
            Get
                Return myDownloadFileID
            End Get
            Set(ByVal Value As String)
                myDownloadFileID = Value
            End Set
        End Property

        ''' <summary>
        ''' Entry
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                ' Entry is text, not Boolean. A new stamp holds "True", and Equals compares it
                ' case-sensitively, so "true" differs.
                myEntry = Value
            End Set
        End Property

        ''' <summary>
        ''' 登録スタンプ名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' 登録画像サイズ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ImageSize() As CWidthHeightSize
            Get
                Return myImageSize
            End Get
            Set(ByVal Value As CWidthHeightSize)
                ' This replaces the size object created with the stamp. Setting Nothing makes the
                ' next Copy or Equals fail.
                myImageSize = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CRegistFileStamp
            ' ImageSize is copied through its own Copy, so the copy does not share the size
            ' object; the strings are assigned directly. ImageSize must not be Nothing.
            Dim objInfo As CRegistFileStamp = New CRegistFileStamp
            With objInfo
                .DownloadFileID = Me.DownloadFileID
                .Entry = Me.Entry
                .Name = Me.Name
                .ImageSize = Me.ImageSize.Copy

            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' 同値判定
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CRegistFileStamp) As Boolean
            ' The three strings are compared ordinally and case-sensitively, then the size through
            ' its own Equals. objInfo must not be Nothing.
            With objInfo

                If Not Me.DownloadFileID.Equals(.DownloadFileID) Then Return False
                If Not Me.Entry.Equals(.Entry) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.ImageSize.Equals(.ImageSize) Then Return False

            End With

            Return True

        End Function
#End Region

    End Class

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
                ' CType is required under Option Strict because List holds Object. An index
                ' outside 0 to Count - 1 throws ArgumentOutOfRangeException.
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
            ' CollectionBase rejects Nothing with ArgumentNullException. The return value is the
            ' old Count.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CRegistFileStamp) As Integer
            ' Matching is by reference, since CRegistFileStamp does not override Equals(Object).
            ' An equal copy gives -1.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CRegistFileStamp)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CRegistFileStamp)
            ' Removal is by reference. A stamp not in the list makes CollectionBase throw
            ' ArgumentException.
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
                ' Each stamp is copied through its own Copy, including its size object, so the
                ' lists share nothing.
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
            ' Nothing is never equal. The counts must match and stamps are compared pairwise in
            ' order, so a reordered list is not equal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False

            Dim i As Integer
            For i = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next

            Return True
        End Function
#End Region
    End Class
End Namespace
