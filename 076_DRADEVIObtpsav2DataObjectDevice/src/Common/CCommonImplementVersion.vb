' Holds two implementation-version strings, a core version and a model-customisation version. Both
' start as "". Copy transfers them to a new instance, and Equals compares them ordinally, Core
' first. Versions are compared only as text, so no ordering or numeric comparison exists here.
Option Strict On
Option Explicit On

Namespace Common
    ''' <summary>
    ''' 機器の全てのページ共通のデータエリアのクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Common")> _
    Public Class CCommonImplementVersion
#Region "インスタンス変数"
        ''' <summary>コア</summary>
        ''' <remarks></remarks>
        Private myCore As String
        ''' <summary>標準機種カスタマイズ</summary>
        ''' <remarks></remarks>
        Private myDeviceCustomize As String
#End Region 'インスタンス変数

#Region "プロパティ"
        ''' <summary>コアを取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Core() As String
            Get
                Return myCore
            End Get
            Set(ByVal Value As String)
                ' The version text is stored as given, with no format check.
                myCore = Value
            End Set
        End Property
        ''' <summary>標準機種カスタマイズを取得する</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceCustomize() As String
            Get
                Return myDeviceCustomize
            End Get
            Set(ByVal Value As String)
                ' The customisation version is stored unchecked, just like Core.
                myDeviceCustomize = Value
            End Set
        End Property
#End Region 'プロパティ

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            'データ初期化
            'コアをコピー
            myCore = ""
            '標準機種カスタマイズをコピー
            myDeviceCustomize = ""

        End Sub
#End Region 'コンストラクタ

#Region "メソッド"
        ''' <summary>指定したクラスのデータを自クラスにコピーする</summary>
        ''' <returns>CCommonImplementVersion</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonImplementVersion
            'CCommonImplementVersionの新規インスタンス生成
            Dim objNew As New CCommonImplementVersion

            '新しいインスタンスに値をコピーする
            With objNew
                ' Strings are immutable, so copying the references gives the clone its own values.
                .Core = Core      'コアをコピー
                .DeviceCustomize = DeviceCustomize      '標準機種カスタマイズをコピー
            End With

            'クローンを返す
            Return objNew
        End Function
        ''' <summary>指定したクラスのデータと自クラスのデータを比較し、等しければTrueを返す</summary>
        ''' <returns>True=等しい/False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonImplementVersion) As Boolean
            ' Picked only for CCommonImplementVersion-typed arguments; a Nothing argument raises
            ' NullReferenceException when Core is read.
            Dim objTarget As CCommonImplementVersion     '比較元

            objTarget = objInfo

            'コアが不一致の場合False
            If (Not Core.Equals(objTarget.Core)) Then
                Return False
            End If
            '標準機種カスタマイズが不一致の場合False
            If (Not DeviceCustomize.Equals(objTarget.DeviceCustomize)) Then
                Return False
            End If

            ' Both version strings matched.
            Return True
        End Function

#End Region

    End Class
End Namespace
