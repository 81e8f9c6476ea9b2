' Records an implementation version as two strings: the core version and the device-specific
' customization version. Both are set to empty strings at construction. Copy creates a new
' instance with the same values. Equals requires both strings to match exactly, checking Core
' first.
Imports System.Xml.Serialization

Namespace Common
    ''' <summary>
    ''' 実装バージョン情報クラス
    ''' </summary>
    Public Class CCommonImplementVersion

#Region "実装バージョン情報メンバー変数"
        'コアバージョン
        Private myCore As String
        '機種別カスタマイズバージョン
        Private myDeviceCustomize As String
#End Region

#Region "プロパティー"
        'コアバージョン
        Public Property Core() As String
            Get
                Return myCore
            End Get
            Set(ByVal Value As String)
                myCore = Value
            End Set
        End Property
        '機種別カスタマイズバージョン
        Public Property DeviceCustomize() As String
            Get
                Return myDeviceCustomize
            End Get
            Set(ByVal Value As String)
                myDeviceCustomize = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' Empty rather than Nothing, so that Equals can call Equals on each field directly.
        ''' </summary>
        Public Sub New()
            myCore = ""
            myDeviceCustomize = ""
        End Sub
#End Region

        ''' <summary>
        ''' メンバ変数を含めたインスタンスの複製を行う
        ''' </summary>
        Public Function Copy() As CCommonImplementVersion
            Dim objClone As CCommonImplementVersion

            objClone = New CCommonImplementVersion
            objClone.Core = Core
            objClone.DeviceCustomize = DeviceCustomize

            Return objClone
        End Function

        Public Function Equals(ByVal objInfo As CCommonImplementVersion) As Boolean
            Dim objFrom As CCommonImplementVersion

            ' Versions are compared as text, not as numbers: "1.10" and "1.1" differ, and so do
            ' "01" and "1".
            objFrom = CType(objInfo, CCommonImplementVersion)
            'コアバージョン比較
            If (Me.Core.Equals(objFrom.Core) = False) Then Return False
            '機種別カスタマイズバージョン比較
            If (Me.DeviceCustomize.Equals(objFrom.DeviceCustomize) = False) Then Return False
            ' Reached only when Core and DeviceCustomize both match.
            objFrom = Nothing
            Return True
        End Function
    End Class
End Namespace
