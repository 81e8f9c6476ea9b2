' Holds AppleTalk settings as XML-serializable data: an enable flag kept as text, a printer name
' and a nested zone. Copy rebuilds the object field by field, and Equals compares the fields in
' the same order. Both hand the zone to CZone's own Copy and Equals. IsEnable is an XmlIgnore
' Boolean view over the same field as Enable, so only the string form is written to XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

<System.Xml.Serialization.XmlType(TypeName:="AppleTalk")> _
Public Class CAppleTalk
    Public Sub New()

    End Sub
#Region "プロパティ"

    Private myEnable As String = "False"
    ''' <summary>
    ''' AppleTalk設定
    ''' </summary>
    ''' <value>AppleTalk設定</value>
    ''' <returns>AppleTalk設定</returns>
    ''' <remarks>default = "False"</remarks>
    Public Property Enable() As String
        Set(ByVal Value As String)
            myEnable = Value
        End Set
        Get
            Return myEnable
        End Get
    End Property

    Private myPrinterName As String = ""
    ''' <summary>
    ''' プリンター名
    ''' </summary>
    ''' <value>プリンター名</value>
    ''' <returns>プリンター名</returns>
    ''' <remarks></remarks>
    Public Property PrinterName() As String
        Set(ByVal Value As String)
            myPrinterName = Value
        End Set
        Get
            Return myPrinterName
        End Get
    End Property

    Private myZone As New Parameter.CZone
    ''' <summary>
    ''' ゾーン
    ''' </summary>
    ''' <value>ゾーン</value>
    ''' <returns>ゾーン</returns>
    ''' <remarks>default = new CZone</remarks>
    Public Property Zone() As Parameter.CZone
        Set(ByVal Value As Parameter.CZone)
            myZone = Value
        End Set
        Get
            Return myZone
        End Get
    End Property

#End Region

#Region "メソッド"

    ''' <summary>
    ''' 設定値をコピーする
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>値型のものはコピーして終了、参照型のものはインスタンスを取得してからコピーする</remarks>
    Public Function Copy() As CAppleTalk
        Dim ntwAppleTalk As New CAppleTalk
        With ntwAppleTalk
            .Enable = Enable
            .PrinterName = PrinterName
            ' The zone goes through CZone.Copy instead of sharing the reference. The strings above
            ' can be shared because .NET strings are immutable.
            .Zone = Zone.Copy
        End With
        Return ntwAppleTalk
    End Function

    ''' <summary>
    ''' 設定値を比較する
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CAppleTalk) As Boolean
        ' The comparison is ordinal and case-sensitive, and it stops at the first mismatch.
        ' "False" and "false" differ here, even though IsEnable reads both as False. A Nothing
        ' argument raises NullReferenceException.
        With objInfo
            If Not Enable.Equals(.Enable) Then Return False
            If Not PrinterName.Equals(.PrinterName) Then Return False
            If Not Zone.Equals(.Zone) Then Return False
        End With
        Return True
    End Function

#End Region

#Region "プロパティ補助"

    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Set(ByVal Value As Boolean)
            ' The implicit conversion stores "True" or "False". The getter converts the text back
            ' and raises InvalidCastException for text that is neither True/False in any case nor
            ' a number.
            myEnable = Value
        End Set
        Get
            Return myEnable
        End Get
    End Property

#End Region

End Class

End Namespace
