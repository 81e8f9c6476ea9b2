' Stores the USB print setting as the text "On" or "Off" in Enable, which XmlSerializer writes.
' IsEnable maps that text to and from Boolean and is excluded from XML. Copy and Equals work on
' the Enable string only, and a new instance starts as "Off".
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' -----------------------------------------------------------------------------
    ''' Project	 : DataObjectV32
    ''' Class	 : Device.AdminSetting.Permanent.Parameter.CUsbPrint
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' [ 設定項目 ]USB出力設定
    ''' </summary>
    ''' <remarks>
    ''' UsbPrintタグに配置されます。<br/>
    ''' </remarks>
    ''' <history>
    ''' 	2006/03/09	新規作成
    ''' </history>
    ''' --------------------
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")>
    Public Class CUsbPrint

#Region "メンバー変数定義"

        ''' <summary>
        ''' Initialized from the constant declared below; constants are resolved at compile time, so
        ''' their position in the class does not matter.
        ''' </summary>
        Private myEnable As String = FUNC_STAUS_OFF    'USB出力設定 "On" or "Off"
#End Region

#Region "定数定義"
        ''' <summary>
        ''' Without an access modifier these constants are private to the class, so callers see only
        ''' the strings through Enable.
        ''' </summary>
        Const FUNC_STAUS_ON As String = "On"
        Const FUNC_STAUS_OFF As String = "Off"

#End Region

#Region "ファイル内定数定義"

#End Region

#Region "プロパティ定義"

        ''' <summary>USB出力設定 "On" or "Off"</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                ' Any string is accepted, so Enable can hold text other than "On" and "Off", which
                ' IsEnable then reads as enabled.
                myEnable = value
            End Set
        End Property

#End Region

#Region "コンストラクタ/デストラクタ"
#End Region

#Region "パブリックメソッド"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトのインスタンスを複製します。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	2006/03/09	    新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CUsbPrint

            Dim NewInfo As New CUsbPrint
            With NewInfo
                .Enable = Me.Enable
            End With
            Return NewInfo

        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 内容が一致するか比較します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>比較結果 True/False</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	2006/03/09	    新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CUsbPrint) As Boolean
            ' objInfo must not be Nothing; the comparison is ordinal, so "on" and "On" differ.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region


#Region "パブリックデリゲート"
#End Region

#Region "パブリックイベント"
#End Region

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 使用中パラメータの取得/設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	2006/03/09	新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        <XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' Anything other than exactly "Off" reads as enabled: "On" gives True, and so do
                ' "" and "off".
                Return Me.myEnable <> FUNC_STAUS_OFF
            End Get
            Set(ByVal Value As Boolean)
                ' Writing always stores one of the two constants, so a value set through IsEnable
                ' reads back the same.
                If Value Then
                    Me.myEnable = FUNC_STAUS_ON
                Else
                    Me.myEnable = FUNC_STAUS_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
