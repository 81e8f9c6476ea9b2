' Holds zoom settings (a magnification type, an auto flag kept as text and a nested XY ratio) in
' an XML-serializable object typed Zoom. AutoInfo is serialized under the element name Auto, while
' IsAutoInfo, skipped by the serializer, converts the same field to and from Boolean. Copy
' deep-copies the nested CXYZoom, and SetDefault resets it in place. Equals compares the two
' strings ordinally before delegating to CXYZoom.Equals.
Imports System.Xml
Imports System.Xml.Serialization

Namespace Address.Parameter

    ''' <summary>
    ''' 拡大/縮小
    ''' </summary>
    <XmlType("Zoom")> _
Public Class CZoom

        ''' <summary>倍率</summary>
        Private myMagType As String = ""
        ''' <summary>自動</summary>
        Private myAutoInfo As String = "False"
        ''' <summary>XY拡大率</summary>
        Private myXYZoom As CXYZoom = New CXYZoom()

        ''' <summary>倍率</summary>
        Public Property MagType() As String
            Get
                Return Me.myMagType
            End Get
            Set(ByVal value As String)
                Me.myMagType = value
            End Set
        End Property
        ''' <summary>自動</summary>
        <XmlElement(ElementName:="Auto")> _
        Public Property AutoInfo() As String
            Get
                Return Me.myAutoInfo
            End Get
            Set(ByVal value As String)
                Me.myAutoInfo = value
            End Set
        End Property
        ''' <summary>XY拡大率</summary>
        Public Property XYZoom() As CXYZoom
            Get
                Return Me.myXYZoom
            End Get
            Set(ByVal value As CXYZoom)
                Me.myXYZoom = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        '''  Copy機能
        ''' </summary>
        Public Function Copy() As CZoom
            ' オブジェクト生成
            Dim objInstance As New CZoom()
            With objInstance
                .MagType = Me.MagType
                .AutoInfo = Me.AutoInfo
                ' Deep copy, so changing the clone's ratios leaves this instance's CXYZoom
                ' untouched.
                .XYZoom = Me.XYZoom.Copy()
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' オブジェクトの値を比較する処理
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CZoom) As Boolean
            Dim workObjInfo As CZoom
            workObjInfo = objInfo
            If (Not Me.MagType.Equals(workObjInfo.MagType)) Then
                Return False
            End If
            ' Text comparison, so "True" and "true" differ here even though IsAutoInfo converts
            ' both to True.
            If (Not Me.AutoInfo.Equals(workObjInfo.AutoInfo)) Then
                Return False
            End If
            If (Not Me.XYZoom.Equals(workObjInfo.XYZoom)) Then
                Return False
            End If
            Return True
        End Function

        Public Sub SetDefault()
            myMagType = ""
            ' Assigning False to the String field stores "False", matching the initializer.
            myAutoInfo = False
            ' Resets the existing object rather than replacing it, so a caller holding a reference
            ' to XYZoom sees the reset values.
            myXYZoom.SetDefault()
        End Sub

        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                Return Me.myAutoInfo
            End Get
            Set(ByVal value As Boolean)
                Me.myAutoInfo = value
            End Set
        End Property
    End Class

End Namespace
