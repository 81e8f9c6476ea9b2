' Holds AppleTalk settings: an enable flag kept as text, a printer name and a nested zone object,
' serialized under the XML type name AppleTalk. Copy and Equals walk the same three members and
' hand the zone to its own Copy and Equals. IsEnable gives a Boolean view over the same enable
' text and is excluded from XML, so only the text form is written.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <System.Xml.Serialization.XmlType(TypeName:="AppleTalk")> _
    Public Class CAppleTalk

#Region "メンバー変数"

        ''' <summary>
        ''' The default "False" is text that CBool in IsEnable can parse. An empty string here would
        ''' make IsEnable throw when read.
        ''' </summary>
        Private myEnable As String = "False"                  '有効
        Private myPrinterName As String = ""        ' プリンタ名
        Private myZone As CZone = New CZone         ' ゾーン

#End Region

#Region "プロパティ"

        ''' --- 有効 ---
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' --- プリンタ名 ---
        Public Property PrinterName() As String
            Get
                Return myPrinterName
            End Get
            Set(ByVal value As String)
                myPrinterName = value
            End Set
        End Property

        ''' --- ゾーン ---
        Public Property Zone() As CZone
            Get
                Return myZone
            End Get
            Set(ByVal value As CZone)
                myZone = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"

        ''' <summary> 
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

#End Region

#Region "機能"

        ''' <summary>
        ''' CAppleTalk クラスのインスタンスと同じ情報をもつ、別のCAppleTalkクラスのインスタンスを生成します。
        ''' </summary>
        ''' <returns>生成された CAppleTalk クラスのインスタンス</returns>
        Public Function Copy() As CAppleTalk

            Dim objInstance As New CAppleTalk
            With objInstance
                '==== 情報を取得 ====
                .Enable = Enable
                .PrinterName = PrinterName
                ' Zone must not be Nothing. Its own Copy supplies the copy's zone, so the two
                ' instances do not share that reference.
                .Zone = Zone.Copy()
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' 指定したCAppleTalkクラスの情報がこのインスタンスと同じかどうかをテストします。
        ''' </summary>
        ''' <param name="objInfo">このインスタンスと比較するCAppleTalkクラス</param>
        ''' <returns>オブジェクトが同じ情報であればTrue、異なれば False</returns>
        Public Function Equals(ByVal objInfo As CAppleTalk) As Boolean

            With objInfo
                ' objInfo must not be Nothing. The zone is compared only after both text values
                ' match exactly.
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not PrinterName.Equals(.PrinterName) Then
                    Return False
                End If
                If Not Zone.Equals(.Zone) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

#Region "プロパティ(Ignore)"

        ''' <summary>
        ''' Reads and writes myEnable through CBool and CStr. Setting True stores "True", and
        ''' reading "True" or "False" gives the matching Boolean. Numeric text such as "0" reads as
        ''' False. Text CBool cannot parse, such as an empty string or "On", raises
        ''' InvalidCastException on read.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

#End Region

    End Class
End Namespace
