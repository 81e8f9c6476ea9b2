' Holds one system box's enable state and two document counts as plain strings. Copy duplicates
' the three values, and Equals compares them ordinally in order. The counts are never parsed as
' numbers, so "10" and "010" count as different.
Imports System.Xml.Serialization
Namespace Box
    ''' <summary>
    ''' ボックスコンフィグ -システムボックスの詳細設定
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting

        '''<summary>有効/無効</summary>
        Private myEnable As String = ""
        '''<summary>文書の最大数</summary>
        Private myNumberOfDocument As String = ""
        '''<summary>文書数の最大値</summary>
        Private myMaxNumberOfDocument As String = ""

        '''<summary>有効/無効</summary>
        Public Property Enable() As String
            Get
                ' Defaults to empty text rather than to an on/off value, and it is never
                ' interpreted here.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        '''<summary>文書の最大数</summary>
        Public Property NumberOfDocument() As String
            Get
                Return myNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myNumberOfDocument = Value
            End Set
        End Property

        '''<summary>文書数の最大値</summary>
        Public Property MaxNumberOfDocument() As String
            Get
                Return myMaxNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfDocument = Value
            End Set
        End Property

        '''<summary>
        ''' 複製を作成します。
        ''' </summary>
        ''' <returns>クローン結果</returns>
        Public Function Copy() As CSystemBoxConfigurationSetting
            Dim objInfo As New CSystemBoxConfigurationSetting
            With objInfo
                .Enable = Me.Enable
                .NumberOfDocument = Me.NumberOfDocument
                .MaxNumberOfDocument = Me.MaxNumberOfDocument
            End With 'objInfo
            Return (objInfo)
        End Function

        '''<summary>
        ''' 等価比較を行います。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:等価、False:不一致</returns>
        Public Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            ' objInfo must not be Nothing, and a Nothing field on this side throws because each
            ' comparison is called on this instance.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return (False)
                If Me.NumberOfDocument.Equals(.NumberOfDocument) = False Then Return (False)
                If Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) = False Then Return (False)
            End With 'objInfo
            Return (True)
        End Function
    End Class

End Namespace
