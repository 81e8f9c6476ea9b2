' Holds AppleTalk settings (an enable flag, a printer name and a CZone zone restriction)
' serialized as "AppleTalk". The flag is kept as a string for serialization. IsEnable exposes the
' same field as a Boolean and is left out of the XML. Copy clones the zone through CZone.Copy, and
' Equals compares the two strings before passing the zones to CZone.Equals.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
''' <summary>
''' AppleTalkの設定値
''' </summary>
<XmlType(TypeName:="AppleTalk")> _
Public Class CAppleTalk

    Private myEnable As String 'フラグ   
    ''' <summary>
    ''' 設定の有効状態
    ''' </summary>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    Private myPrinterName As String 'プリンタ名   
    ''' <summary>
    ''' プリンタ名
    ''' </summary>
    Public Property PrinterName() As String
        Get
            Return myPrinterName
        End Get
        Set(ByVal Value As String)
            myPrinterName = Value
        End Set
    End Property

    Private myZone As CZone 'ゾーン制限設定   
    ''' <summary>
    ''' ゾーン制限設定
    ''' </summary>
    Public Property Zone() As CZone
        Get
            Return myZone
        End Get
        Set(ByVal Value As CZone)
            myZone = Value
        End Set
    End Property
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' The default is "False", which IsEnable reads back as False; unlike most settings here,
        ' it does not start as "".
        myEnable = "False"
        myPrinterName = ""
        myZone = New CZone
    End Sub
    ''' <summary>
    ''' 設定値クラスのコピーを生成する
    ''' </summary>
    Public Function Copy() As CAppleTalk
        'インスタンス作成
        Dim tmp As New CAppleTalk
        'インスタンスの値をコピーする
        With tmp
            .Enable = Me.Enable
            .PrinterName = Me.PrinterName
            ' The zone is cloned, so the copy does not share it.
            .Zone = Me.Zone.Copy
        End With
        Return tmp
    End Function
    ''' <summary>
    ''' 対象の設定値クラスと中身が同じかを判断する
    ''' </summary>
    ''' <returns>
    ''' True  : 対象の設定値クラスと中身が同じ
    ''' False : 対象の設定値クラスと中身が一部でも違う
    ''' </returns>
    Public Function Equals(ByVal objInfo As CAppleTalk) As Boolean

        'すべてのプロパティの設定値を判断する
        With objInfo
            ' This is an ordinal compare of the text, so "true" and "True" differ here even though
            ' IsEnable reads both as True.
            If Me.Enable.Equals(.Enable) = False Then
                Return False
            End If
            If Me.PrinterName.Equals(.PrinterName) = False Then
                Return False
            End If
            If Me.Zone.Equals(.Zone) = False Then
                Return False
            End If
        End With
        Return True
    End Function


#Region "ユーティリティ用プロパティ"
    ''' <summary>
    ''' 有効区分
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Converts the string by VB rules. "True" and "False" work in any letter case, while
            ' text that is neither a Boolean word nor a number, such as "", throws
            ' InvalidCastException.
            Return myEnable
        End Get
        Set(ByVal Value As Boolean)
            ' Stores the Boolean as "True" or "False", so setting IsEnable to True makes Enable
            ' "True".
            myEnable = Value
        End Set
    End Property
#End Region
End Class
End Namespace
