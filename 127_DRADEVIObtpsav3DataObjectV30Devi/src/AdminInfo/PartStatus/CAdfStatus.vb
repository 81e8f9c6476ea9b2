' The state of one automatic document feeder, held as four strings: type, paper presence, open
' state and temporary-rescue job presence. Copy creates a new instance and assigns each string,
' and Equals compares the four fields in declaration order, returning False at the first
' difference. Each field is a public read/write property with a parameterless constructor, so
' XmlSerializer writes one element per field under the namespace set on the type.
Namespace AdminInfo.PartStatus
    ''' <summary>
    ''' ADF状態情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminInfo.PartStatus")> _
    Public Class CAdfStatus

        ''' <summary>
        ''' 種別
        ''' </summary>
        ''' <remarks></remarks>
        Private myType As String = ""

        ''' <summary>
        ''' 用紙有無
        ''' </summary>
        ''' <remarks></remarks>
        Private myPaperExist As String = ""

        ''' <summary>
        ''' オープン有無
        ''' </summary>
        ''' <remarks></remarks>
        Private myOpen As String = ""

        ''' <summary>
        ''' 一時救済ジョブの有無
        ''' </summary>
        ''' <remarks></remarks>
        Private myTemporaryRescue As String = ""

        ''' <summary>
        ''' 種別(get,set)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>
        ''' 用紙有無(get,set)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PaperExist() As String
            Get
                ' No format is enforced for any of these flags here; they are whatever text the
                ' setter received, and Equals compares them exactly.
                Return myPaperExist
            End Get
            Set(ByVal Value As String)
                myPaperExist = Value
            End Set
        End Property

        ''' <summary>
        ''' オープン有無(get,set)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Open() As String
            Get
                Return myOpen
            End Get
            Set(ByVal value As String)
                myOpen = value
            End Set
        End Property

        ''' <summary>
        ''' 一時救済ジョブの有無(get,set)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TemporaryRescue() As String
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal value As String)
                myTemporaryRescue = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'メンバ生成
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピー結果</returns>
        ''' <remarks>objectクラスのコピー</remarks>
        Public Function Copy() As CAdfStatus
            'コピーの作成
            Dim objCopyTarget As CAdfStatus = New CAdfStatus()

            ' All four fields are strings, so direct assignment is enough for the copy to be
            ' independent of this object.
            With objCopyTarget
                'メンバコピー
                .Type = Type
                .PaperExist = PaperExist
                .Open = Open
                .TemporaryRescue = TemporaryRescue
            End With

            Return objCopyTarget

        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAdfStatus) As Boolean
            ' Each test is ordinal and case-sensitive, so values such as "1" and "01" are unequal.
            ' objInfo is not checked for Nothing, and a field set to Nothing on this object throws
            ' when its Equals is called.
            With objInfo
                If Not Type.Equals(.Type) Then Return False
                If Not PaperExist.Equals(.PaperExist) Then Return False
                ' Open is only read when Type and PaperExist already match, because each earlier
                ' mismatch returns False first.
                If Not Open.Equals(.Open) Then Return False
                If Not TemporaryRescue.Equals(.TemporaryRescue) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
