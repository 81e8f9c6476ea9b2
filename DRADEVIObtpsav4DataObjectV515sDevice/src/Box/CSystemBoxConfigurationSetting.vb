' Holds one system box setting as three strings: an enable flag, a stored document count and a
' maximum document count. Values are kept exactly as given, with no parsing or range check, so "5"
' and "05" count as different. The constructor sets all three to empty strings, so Copy and Equals
' can run on a new instance. CSystemBoxConfiguration calls both methods for each of its five
' settings.
Imports System.Xml.Serialization
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace Box

    ''' <summary>
    ''' システムボックス項目の設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting
        ''' <summary>
        ''' 有効
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String
        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' 蓄積文書数
        ''' </summary>
        ''' <remarks></remarks>
        Private myNumberOfDocument As String
        Public Property NumberOfDocument() As String
            Get
                NumberOfDocument = myNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myNumberOfDocument = Value
            End Set
        End Property

        ''' <summary>
        ''' 最大蓄積文書数
        ''' </summary>
        ''' <remarks></remarks>
        Private myMaxNumberOfDocument As String
        Public Property MaxNumberOfDocument() As String
            Get
                MaxNumberOfDocument = myMaxNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfDocument = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The fields start empty rather than Nothing because Equals calls String.Equals on
            ' them. Assigning Nothing later would make Equals throw.
            myEnable = ""
            myNumberOfDocument = ""
            myMaxNumberOfDocument = ""
        End Sub

        ''' <summary>
        ''' 同内容を持つ新しいインスタンスを生成する
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemBoxConfigurationSetting
            Dim _retInst As New CSystemBoxConfigurationSetting
            With _retInst
                ' Plain assignment is enough here: strings are immutable, so the copy and the
                ' source cannot change each other's values.
                .Enable = Me.Enable
                .NumberOfDocument = Me.NumberOfDocument
                .MaxNumberOfDocument = Me.MaxNumberOfDocument
            End With
            Return _retInst
        End Function

        ''' <summary>
        ''' 同内容を持つかどうか
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同内容ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            ' objInfo must not be Nothing. Fields are compared ordinally and case-sensitively in
            ' declaration order, returning False at the first difference. For example, Enable "1"
            ' against "1" passes, and NumberOfDocument "3" against "4" stops the check there.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.NumberOfDocument.Equals(.NumberOfDocument) Then Return False
                If Not Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
