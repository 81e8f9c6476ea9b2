' Holds one system box's enable flag, stored document count and maximum count, all as strings.
' Copy duplicates the three values and Equals compares them as text. The constructor sets each to
' an empty string, so a new instance equals another new one and can be compared without running
' into Nothing.
Imports System
Imports System.Xml.Serialization

Namespace Box
    <XmlType(Namespace:="DataObjectV67.Device.Box")>
    Public Class CSystemBoxConfigurationSetting
        'フィールド-------------------------------------------------------------------------------------
        Private myEnable As String
        ''' <summary>
        ''' The counts are not parsed, so Equals treats "10" and "010" as different values, and
        ''' ranges are not enforced here.
        ''' </summary>
        Private myNumberOfDocument As String
        Private myMaxNumberOfDocument As String

        'プロパティ-------------------------------------------------------------------------------------
        ''' <summary>
        ''' システムボックス
        ''' </summary>
        ''' <value>0,1</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' 格納文書数
        ''' </summary>
        ''' <value>0～256</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumberOfDocument() As String
            Get
                Return Me.myNumberOfDocument
            End Get
            Set(ByVal Value As String)
                Me.myNumberOfDocument = Value
            End Set
        End Property

        ''' <summary>
        ''' 最大格納文書数
        ''' </summary>
        ''' <value>1～256</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MaxNumberOfDocument() As String
            Get
                Return Me.myMaxNumberOfDocument
            End Get
            Set(ByVal Value As String)
                Me.myMaxNumberOfDocument = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myEnable = ""
            Me.myNumberOfDocument = ""
            Me.myMaxNumberOfDocument = ""
        End Sub

        ''' <summary>
        ''' コピーを生成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemBoxConfigurationSetting
            ' Only strings are copied, so the new instance is independent of the source.
            Dim objCopy As New CSystemBoxConfigurationSetting
            With objCopy
                .Enable = Me.Enable
                .NumberOfDocument = Me.NumberOfDocument
                .MaxNumberOfDocument = Me.MaxNumberOfDocument
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 等価比較関数
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            Dim objData As CSystemBoxConfigurationSetting

            ' あらかじめキャストをしてしまう
            objData = objInfo

            ' Ordinal comparison with an early return. objInfo and each of Me's three fields must
            ' be non-Nothing.
            If Not Me.Enable.Equals(objData.Enable) Then Return False
            If Not Me.NumberOfDocument.Equals(objData.NumberOfDocument) Then Return False
            If Not Me.MaxNumberOfDocument.Equals(objData.MaxNumberOfDocument) Then Return False

            objData = Nothing
            Return True
        End Function
    End Class
End Namespace
