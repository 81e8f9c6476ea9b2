' Holds one registered user stamp as four settings: a download file ID for the preview image, an
' Entry flag kept as text, a stamp name and an image size. XmlSerializer writes the type under the
' name Stamp, using its public read-write properties. Copy builds a separate instance field by
' field, and Equals compares the same four values, so a new field has to be handled in both for
' copies to keep comparing equal.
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
                ' Entry is plain text that defaults to the string True; nothing here converts or
                ' checks it, and Equals compares it case-sensitively, so True and true differ.
                Return myEntry
            End Get
            Set(ByVal Value As String)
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
                ' Returns the held object itself, so edits through the returned size change this
                ' stamp; Copy is the way to get a separate one.
                Return myImageSize
            End Get
            Set(ByVal Value As CWidthHeightSize)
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
            ' A fresh instance is created and every default it starts with is overwritten by the
            ' assignments below.
            Dim objInfo As CRegistFileStamp = New CRegistFileStamp
            With objInfo
                .DownloadFileID = Me.DownloadFileID
                .Entry = Me.Entry
                .Name = Me.Name
                ' The size goes through its own Copy instead of sharing the reference; the strings
                ' can be assigned directly because .NET strings are immutable.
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
            ' The argument must not be Nothing, because its members are read with no check first;
            ' this stamp's strings must not be Nothing either, since Equals is called on them.
            With objInfo

                ' Ordinal, case-sensitive comparison in field order, returning False at the first
                ' difference.
                If Not Me.DownloadFileID.Equals(.DownloadFileID) Then Return False
                If Not Me.Entry.Equals(.Entry) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.ImageSize.Equals(.ImageSize) Then Return False

            End With

            Return True

        End Function
#End Region

    End Class

End Namespace
