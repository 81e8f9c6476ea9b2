' Holds one key entry as four strings for XML serialization under the InterfaceSetting namespace:
' Index, Type, Length and the key text exposed as StringInfo. Copy and Equals work on exactly
' these four fields, and CKeyList builds its deep copy and its element-by-element comparison from
' them. Length is stored as text beside StringInfo and is never checked against the actual length
' of that string.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace AdminSetting.InterfaceSetting

    ''' <summary>WEPKey(Common)</summary>
    <XmlType(Namespace:="DataObjectV53.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKey

        ''' <summary>
        ''' Fields start as empty strings so Equals can call String.Equals on them from the start.
        ''' Index is text as well, so "1" and "01" count as different values.
        ''' </summary>
        Private myIndex As String = ""
        Private myType As String = ""
        Private myLength As String = ""
        Private myString As String = ""

        ''' <summary>Index</summary>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property

        ''' <summary>Type</summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        ''' <summary>Length</summary>
        Public Property Length() As String
            Get
                Return Me.myLength
            End Get
            Set(ByVal value As String)
                Me.myLength = value
            End Set
        End Property

        ''' <summary>String</summary>
        Public Property StringInfo() As String
            Get
                ' The property is named StringInfo while its field and summary say String;
                ' XmlSerializer writes it under the property name StringInfo.
                Return Me.myString
            End Get
            Set(ByVal value As String)
                Me.myString = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CKey : 複製されたオブジェクト</returns>
        Public Function Copy() As CKey
            Dim thisObj As CKey = New CKey()
            With thisObj
                .Index = Me.Index
                .Type = Me.Type
                .Length = Me.Length
                .StringInfo = Me.StringInfo
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CKey) As Boolean
            With objInfo
                ' Fields are compared ordinally and case-sensitively in a fixed order, and the
                ' first differing field ends the check with False.
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Length.Equals(.Length) Then Return False
                If Not Me.StringInfo.Equals(.StringInfo) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
