' Groups the watermark settings (enable flag, type and density as text, plus a nested
' print-position adjustment) into an XML-serializable object typed Watermark. Copy duplicates the
' strings and calls PositionAdjust.Copy, so the clone gets its own nested object. Equals checks
' the three strings ordinally and then delegates to PositionAdjust.Equals, returning False at the
' first mismatch.
Imports System.Xml.Serialization

Namespace Address.Parameter

    ''' <summary>
    ''' ウォーターマーク
    ''' </summary>
    <XmlType("Watermark")> _
    Public Class CWatermark

        ''' <summary>ウォーターマーク有効否</summary>
        Private myEnable As String = ""
        ''' <summary>タイプ</summary>
        Private myType As String = ""
        ''' <summary>濃度</summary>
        Private myDensity As String = ""
        ''' <summary>印刷位置調整</summary>
        Private myPositionAdjust As CPositionAdjust = New CPositionAdjust()

        ''' <summary>ウォーターマーク有効否</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        ''' <summary>タイプ</summary>
        Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property
        ''' <summary>濃度</summary>
        Property Density() As String
            Get
                Return Me.myDensity
            End Get
            Set(ByVal value As String)
                Me.myDensity = value
            End Set
        End Property
        ''' <summary>印刷位置調整</summary>
        Property PositionAdjust() As CPositionAdjust
            Get
                Return Me.myPositionAdjust
            End Get
            Set(ByVal value As CPositionAdjust)
                Me.myPositionAdjust = value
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
        Public Function Copy() As CWatermark
            ' オブジェクト生成
            Dim objInstance As New CWatermark()
            With objInstance
                .Enable = Me.Enable
                .Type = Me.Type
                .Density = Me.Density
                ' Deep copy: sharing the nested object would let edits made through the clone
                ' change this instance's position adjustment.
                .PositionAdjust = Me.PositionAdjust.Copy()
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' オブジェクトの値を比較する処理
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWatermark) As Boolean
            Dim workObjInfo As CWatermark
            workObjInfo = objInfo
            ' Each string is compared ordinally and case-sensitively, in the order Enable, Type,
            ' Density.
            If (Not Me.Enable.Equals(workObjInfo.Enable)) Then
                Return False
            End If
            If (Not Me.Type.Equals(workObjInfo.Type)) Then
                Return False
            End If
            If (Not Me.Density.Equals(workObjInfo.Density)) Then
                Return False
            End If
            ' The nested comparison follows CPositionAdjust's own Equals rules.
            If (Not Me.PositionAdjust.Equals(workObjInfo.PositionAdjust)) Then
                Return False
            End If
            Return True
        End Function

    End Class
End Namespace
