' Holds three extension-feature switches as "On"/"Off" strings that serialize to XML under the
' type name ExtensionFunction, with Boolean views for business code. The constructor sets every
' switch to "Off". The string properties read and write the raw text, while each Is* property maps
' it to and from a Boolean and is left out of serialization. Copy builds a new instance field by
' field, and Equals compares the Boolean views rather than the raw strings.
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' ------【CExtensionFunction】-------------------------------------------------------
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("ExtensionFunction")> _
    Public Class CExtensionFunction

        '拡張機能クラス
        '---------------------------------------------------------------------------
#Region "定数-拡張機能クラス"
        ''' <summary>機能状態オン</summary>
        Private Const FUNC_STAUS_ON As String = "On"
        ''' <summary>機能状態オフ</summary>
        Private Const FUNC_STAUS_OFF As String = "Off"
#End Region

#Region "内部変数定義-拡張機能クラス"

        ''' <summary>設定 myパネル機能</summary>
        ''' <remarks>On/Off</remarks>
        Private myMyPanel As String


        ''' <summary>設定 myアドレス機能</summary>
        ''' <remarks>On/Off</remarks>
        Private myMyAddress As String

        ''' <summary>設定 コンパクトXPS機能</summary>
        ''' <remarks>On/Off</remarks>
        Private myCompactXps As String

#End Region

        ''' <summary>
        ''' XmlSerializer calls this constructor, so a switch absent from the XML keeps "Off" and
        ''' reads False through its Is* property.
        ''' </summary>
        Public Sub New()
            'setting default values when intialized
            myMyPanel = FUNC_STAUS_OFF
            myMyAddress = FUNC_STAUS_OFF
            myCompactXps = FUNC_STAUS_OFF
        End Sub

#Region "外部変数定義(ビジネスロジック用)-拡張機能クラス"

        ''' <summary>設定 myパネル機能</summary>
        ''' <remarks>On/Off</remarks>
        Public Property MyPanel() As String
            Get
                Return Me.myMyPanel
            End Get
            Set(ByVal Value As String)
                ' No validation: any text is stored, and IsMyPanel then reads every value except
                ' "Off", such as "" or "Yes", as True.
                Me.myMyPanel = Value
            End Set
        End Property

        ''' <summary>設定 myアドレス機能</summary>
        ''' <remarks>On/Off</remarks>
        Public Property MyAddress() As String
            Get
                Return Me.myMyAddress
            End Get
            Set(ByVal Value As String)
                Me.myMyAddress = Value
            End Set
        End Property

        ''' <summary>設定 コンパクトXPS機能</summary>
        ''' <remarks>On/Off</remarks>
        Public Property CompactXps() As String
            Get
                Return Me.myCompactXps
            End Get
            Set(ByVal Value As String)
                Me.myCompactXps = Value
            End Set
        End Property

#End Region

#Region "Copy"
        ''' <summary>
        ''' Item.拡張機能クラスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CExtensionFunction
            ' The fresh instance starts at "Off", but all three fields are overwritten, so the
            ' copy does not depend on those defaults.
            Dim [myClass] As New CExtensionFunction
            With [myClass]
                .MyPanel = Me.MyPanel
                ' Writes the private field directly rather than through the property; inside the
                ' class both store the same value.
                .myMyAddress = Me.MyAddress
                .CompactXps = Me.CompactXps
            End With
            Return [myClass]
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Item.オブジェクト同値を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True：同値、False：非同値</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CExtensionFunction) As Boolean
            ' objInfo must not be Nothing. Because the Boolean views are compared, "On" and "Yes"
            ' count as equal, while "Off" and "" do not, since "" reads True.
            With objInfo
                If Not Me.IsMyPanel.Equals(.IsMyPanel) Then Return False
                If Not Me.IsMyAddress.Equals(.IsMyAddress) Then Return False
                If Not Me.IsCompactXps.Equals(.IsCompactXps) Then Return False
            End With
            Return True
        End Function
#End Region

#Region " IsMyPanel "

        ''' <summary>
        ''' IsMyPanelオン
        ''' </summary>
        ''' <value></value>
        ''' <returns>
        '''  [Set]
        '''  True　： Me.myMyPanel = FUNC_STAUS_ON
        '''  False   ： Me.myMyPanel = FUNC_STAUS_OFF
        '''  [Get]
        '''  Me.myMyPanel  = FUNC_STAUS_OFF の場合、False
        '''  Me.myMyPanel <> FUNC_STAUS_OFF の場合、True</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsMyPanel() As Boolean
            Get
                ' Only "Off" reads False; VB's = treats Nothing as empty text, so Nothing, like
                ' "", reads True.
                If Me.myMyPanel = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter normalizes to "On" or "Off", so writing back the value just read
                ' replaces other text such as "Yes" with "On".
                If Value = True Then
                    Me.myMyPanel = FUNC_STAUS_ON
                Else
                    Me.myMyPanel = FUNC_STAUS_OFF
                End If
            End Set
        End Property
#End Region

#Region " IsMyAddress "

        ''' <summary>
        ''' IsMyAddressオン
        ''' </summary>
        ''' <value></value>
        ''' <returns>
        ''' [Set]
        '''      True　： Me.myMyAddress = FUNC_STAUS_ON
        '''   False   ： Me.myMyAddress = FUNC_STAUS_OFF
        ''' [Get]
        '''  Me.myMyAddress  = FUNC_STAUS_OFF の場合、False
        '''  Me.myMyAddress <> FUNC_STAUS_OFF の場合、True</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsMyAddress() As Boolean
            Get
                ' Same rule as IsMyPanel: any stored value but "Off" reads True.
                If Me.myMyAddress = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writing True stores "On", whatever text was held before.
                If Value = True Then
                    Me.myMyAddress = FUNC_STAUS_ON
                Else
                    Me.myMyAddress = FUNC_STAUS_OFF
                End If
            End Set
        End Property
#End Region

#Region " IsCompactXps "

        ''' <summary>
        ''' IsCompactXpsオン
        ''' </summary>
        ''' <value></value>
        ''' <returns>
        ''' [Set]
        '''      True　： Me.myCompactXps = FUNC_STAUS_ON
        '''   False   ： Me.myCompactXps = FUNC_STAUS_OFF
        ''' [Get]
        '''  Me.myCompactXps  = FUNC_STAUS_OFF の場合、False
        '''  Me.myCompactXps <> FUNC_STAUS_OFF の場合、True
        ''' </returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsCompactXps() As Boolean
            Get
                ' Same rule as IsMyPanel, applied to the compact XPS switch.
                If Me.myCompactXps = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writing False restores the constructor default "Off".
                If Value = True Then
                    Me.myCompactXps = FUNC_STAUS_ON
                Else
                    Me.myCompactXps = FUNC_STAUS_OFF
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
