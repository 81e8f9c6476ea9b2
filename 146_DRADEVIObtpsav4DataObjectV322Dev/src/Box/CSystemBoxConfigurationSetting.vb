' Holds three text values for one box setting: an enable flag and two document counts. It supplies
' the copy and the value comparison that CSystemBoxConfiguration relies on. Every value is a
' String that starts as the empty string, so two fresh instances compare equal.
#Region " Option "
Option Strict On
Option Explicit On
#End Region

#Region " Impors "
#End Region

Namespace Box
    ''' <summary>
    ''' システムボックス設定情報クラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting

#Region " Field "
        ''' <summary>利用有効</summary>
        Private myEnable As String = ""
        ''' <summary>文書枚数</summary>
        Private myNumberOfDocument As String = ""
        ''' <summary>最大文書枚数</summary>
        Private myMaxNumberOfDocument As String = ""
#End Region

#Region " Property "

        ''' <summary>利用有効を取得／設定します</summary>
        ''' <remarks>
        ''' •“0”（固定）：無効
        ''' •“1”（固定）：有効
        ''' </remarks>
        Public Property Enable() As String
            Get
                ' Values are kept as text and never parsed here, so any string, including a
                ' non-numeric one, is accepted and returned unchanged.
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>文書枚数を取得／設定します</summary>
        Public Property NumberOfDocument() As String
            Get
                Return Me.myNumberOfDocument
            End Get
            Set(ByVal Value As String)
                Me.myNumberOfDocument = Value
            End Set
        End Property

        ''' <summary>最大文書枚数を取得／設定します</summary>
        Public Property MaxNumberOfDocument() As String
            Get
                Return Me.myMaxNumberOfDocument
            End Get
            Set(ByVal Value As String)
                Me.myMaxNumberOfDocument = Value
            End Set
        End Property

#End Region

#Region " Constructor "
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region " Method "
        ''' <summary>
        ''' コピーを作成します
        ''' </summary>
        Public Function Copy() As CSystemBoxConfigurationSetting
            ' Copying the string references is enough: strings are immutable, and a later set on
            ' either object only replaces that object's own reference.
            Dim objCopy As New CSystemBoxConfigurationSetting
            With objCopy
                .Enable = Me.Enable
                .NumberOfDocument = Me.NumberOfDocument
                .MaxNumberOfDocument = Me.MaxNumberOfDocument
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 同値比較を行います
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>同値の場合はtrueを返します</returns>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            With objInfo
                ' String.Equals compares ordinally and case-sensitively, so counts are compared as
                ' text: "05" and "5" differ. Nothing on the argument's side just gives False,
                ' while Nothing stored on this side, or a Nothing argument, makes the call throw.
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.NumberOfDocument.Equals(.NumberOfDocument) = False Then Return False
                If Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) = False Then Return False
            End With
            ' True only when all three strings match exactly.
            Return True
        End Function
#End Region

    End Class 'CSystemBoxConfigurationSetting
End Namespace
