Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' キャパビリティ情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
    Public Class CCapability

#Region "Fields"
        ''' <summary>スキャン解像度</summary>
        Private myIfaxCapability As String
        ''' <summary>キャパビリティ解像度</summary>
        Private myResolutionCapability As CResolutionCapability
        ''' <summary>キャパビリティ用紙サイズ</summary>
        Private myPaperCapability As CPaperCapability
        ''' <summary>スキャン画質</summary>
        Private myCompression As CCompression
#End Region

#Region "定数定義"
        Public Const Resolution_Mmr As String = "MMR"
        Public Const Resolution_Mr As String = "MR"
        Public Const Resolution_Mh As String = "MH"
        Public Const Paper_A3 As String = "A3"
        Public Const Paper_B4 As String = "B4"
        Public Const Paper_A4 As String = "A4"
        Public Const Compression_600_600 As String = "600_600"
        Public Const Compression_400_400 As String = "400_400"
        Public Const Compression_300_300 As String = "300_300"
        Public Const Compression_200_200 As String = "200_200"
        Public Const Compression_200_100 As String = "200_100"

#End Region

#Region "Property"
        ''' <summary>
        ''' スキャン解像度 プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property IfaxCapability() As String
            Get
                Return myIfaxCapability
            End Get
            Set(ByVal Value As String)
                myIfaxCapability = Value
            End Set
        End Property

        ''' <summary>
        ''' キャパビリティ解像度 プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ResolutionCapability() As CResolutionCapability
            Get
                Return myResolutionCapability
            End Get
            Set(ByVal Value As CResolutionCapability)
                myResolutionCapability = Value
            End Set
        End Property

        ''' <summary>
        ''' キャパビリティ用紙サイズ プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PaperCapability() As CPaperCapability
            Get
                Return myPaperCapability
            End Get
            Set(ByVal Value As CPaperCapability)
                myPaperCapability = Value
            End Set
        End Property

        ''' <summary>
        ''' スキャン画質 プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Compression() As CCompression
            Get
                Return myCompression
            End Get
            Set(ByVal Value As CCompression)
                myCompression = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' False assigned to the String field is stored as the text "False", which
            ' IsIfaxCapability converts back. SetDefault sets the same value.
            myIfaxCapability = False
            myResolutionCapability = New CResolutionCapability
            myPaperCapability = New CPaperCapability
            myCompression = New CCompression
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' 複製
        ''' </summary>
        ''' <returns>複製されたCCapabilityオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCapability
            ' The children are copied through their own Copy methods, so the new instance does not
            ' share them with this one. A Nothing child makes Copy throw NullReferenceException.
            Dim Ret As New CCapability()
            With Ret
                .IfaxCapability = Me.IfaxCapability
                .ResolutionCapability = Me.ResolutionCapability.Copy
                .PaperCapability = Me.PaperCapability.Copy
                .Compression = Me.Compression.Copy
            End With
            Return Ret
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象のCCapabilityオブジェクト</param>
        ''' <returns>True：一致、False：不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCapability) As Boolean
            With objInfo

                ' The flag text is upper-cased before the ordinal comparison, so "true" matches
                ' "True", but "1" does not match "True" even though IsIfaxCapability reads both as
                ' True.
                If Not Me.IfaxCapability.ToUpper.Equals(.IfaxCapability.ToUpper) Then
                    Return False
                End If

                ' From here the comparison is delegated to each child's Equals overload, in the
                ' order resolution, paper, compression, and the first False ends the check.
                If Not Me.ResolutionCapability.Equals(.ResolutionCapability) Then
                    Return False
                End If

                If Not Me.PaperCapability.Equals(.PaperCapability) Then
                    Return False
                End If

                If Not Me.Compression.Equals(.Compression) Then
                    Return False
                End If

            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト（初期化）
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myIfaxCapability = False
            ' The children are reset in place rather than replaced, so any outside code holding a
            ' reference to one of them sees the reset values too; all three must be non-Nothing.
            myResolutionCapability.SetDefault()
            myPaperCapability.SetDefault()
            myCompression.SetDefault()
        End Sub

        ''' <summary>
        ''' Boolean型 IfaxCapability用プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsIfaxCapability() As Boolean
            Get
                ' Numeric text counts as True when it is not zero, and text that is neither
                ' Boolean nor numeric makes this conversion throw InvalidCastException.
                Return CType(myIfaxCapability, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myIfaxCapability = Value
            End Set
        End Property

#End Region

    End Class
End Namespace
