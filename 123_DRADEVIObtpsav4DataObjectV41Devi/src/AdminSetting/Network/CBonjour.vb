' Holds Bonjour settings as an enable flag in text plus a Bonjour name, serialized under the XML
' type name Bonjour. Copy and Equals handle both members as plain strings, with no nested objects.
' IsEnable converts the enable text to and from Boolean for callers and is kept out of XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    <System.Xml.Serialization.XmlType(TypeName:="Bonjour")> _
    Public Class CBonjour

#Region "メンバー変数"

        ''' <summary>
        ''' The default "False" parses with CBool. Text CBool cannot parse, such as an empty string,
        ''' makes IsEnable throw InvalidCastException when read.
        ''' </summary>
        Private myEnable As String = "False"                  '有効
        Private myBonjourName As String = ""        ' Bonjour名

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

        ''' --- Bonjour名 ---
        Public Property BonjourName() As String
            Get
                Return myBonjourName
            End Get
            Set(ByVal value As String)
                myBonjourName = value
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
        ''' CBonjour クラスのインスタンスと同じ情報をもつ、別のCBonjourクラスのインスタンスを生成します。
        ''' </summary>
        ''' <returns>生成された CBonjour クラスのインスタンス</returns>
        Public Function Copy() As CBonjour

            Dim objInstance As New CBonjour
            With objInstance
                '==== 情報を取得 ====
                .Enable = Enable
                ' Both members are immutable strings, so copying the references is enough to keep
                ' the two instances independent.
                .BonjourName = BonjourName

            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' 指定したCBonjourクラスの情報がこのインスタンスと同じかどうかをテストします。
        ''' </summary>
        ''' <param name="objInfo">このインスタンスと比較するCBonjourクラス</param>
        ''' <returns>オブジェクトが同じ情報であればTrue、異なれば False</returns>
        Public Function Equals(ByVal objInfo As CBonjour) As Boolean

            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                ' Names compare ordinally and case-sensitively, so "Printer" and "printer" count
                ' as different.
                If Not BonjourName.Equals(.BonjourName) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

#Region "プロパティ(Ignore)"

        ''' <summary>
        ''' Writing False stores "False" through CStr. Because this is the same field as Enable,
        ''' Equals afterwards sees exactly that text.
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
