' Holds one system box's settings: an enable flag, a document count and a maximum. All three are
' kept as strings exactly as given, with no parsing or range checks. Each field starts as an empty
' string, so a new instance has three non-Nothing values. Copy creates a new instance carrying the
' same three strings, and Equals compares them one by one, stopping at the first difference.
Option Strict Off
Option Explicit On 
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Box
Imports DRADEVIO.BT.PSA.PSLibrary

Namespace Box
    ''' <summary>
    '''   システムボックス毎の設定
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting

        ''' <summary>有効または無効を表します。</summary>
        Private myEnable As String = ""

        ''' <summary>文書数を表します。</summary>
        Private myNumberOfDocument As String = ""

        ''' <summary>最大主章数を表します。</summary>
        Private myMaxNumberOfDocument As String = ""

        ''' <summary>
        '''     有効か無効を表します。
        ''' </summary>
        ''' <value>有効か無効を表します</value>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        '''     文書数を表します。
        ''' </summary>
        ''' <value>文書数を表します</value>
        Public Property NumberOfDocument() As String
            Get
                Return myNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myNumberOfDocument = Value
            End Set
        End Property

        ''' <summary>
        '''     最大主章数を表します。
        ''' </summary>
        ''' <value>最大主章数を表します。</value>
        Public Property MaxNumberOfDocument() As String
            Get
                Return myMaxNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfDocument = Value
            End Set
        End Property


        ''' <summary>コンストラクタ</summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CSystemBoxConfigurationSetting
            Dim retObj As New CSystemBoxConfigurationSetting
            With retObj
                ' Strings are immutable, so sharing the references gives an independent copy;
                ' setting the copy's Enable later replaces its string without touching Me.
                .Enable = Me.Enable
                .NumberOfDocument = Me.NumberOfDocument
                .MaxNumberOfDocument = Me.MaxNumberOfDocument
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' オブジェクト内容同値比較
        ''' </summary>
        ''' <returns>true:値が同じ, false:異なる値が存在する</returns>
        Public Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            With objInfo
                ' Comparison is ordinal text, not numeric, so NumberOfDocument "5" and "05" are
                ' unequal, as are "" and Nothing. A Nothing field in Me, or a Nothing objInfo,
                ' throws.
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.NumberOfDocument.Equals(.NumberOfDocument) = False Then Return False
                If Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
