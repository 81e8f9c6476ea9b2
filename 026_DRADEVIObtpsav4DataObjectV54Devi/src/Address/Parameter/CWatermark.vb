' Holds watermark settings as strings plus a nested position-adjustment object, serialized under
' the XML type name Watermark. Copy builds a new instance and clones the nested object through its
' own Copy, so the clone shares no mutable state with the source. Equals compares the three
' strings in order and then delegates to the nested object's Equals, returning False at the first
' mismatch.
Imports System.Xml.Serialization

Namespace Address.Parameter

    <XmlType(TypeName:="Watermark")> _
    Public Class CWatermark

        ''' <summary>
        ''' All three strings start empty rather than Nothing, so Equals can call String.Equals on
        ''' them on a freshly built instance.
        ''' </summary>
        Private myEnable As String = ""
        Private myType As String = ""
        Private myDensity As String = ""
        ''' <summary>
        ''' Created eagerly so Copy and Equals can call into it without a Nothing check; the setter
        ''' below stores whatever reference it is given.
        ''' </summary>
        Private myPositionAdjust As CPositionAdjust = New CPositionAdjust()

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal value As String)
                myDensity = value
            End Set
        End Property

        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(ByVal value As CPositionAdjust)
                myPositionAdjust = value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクトの複製を作成する
        ''' </summary>
        ''' <returns>変更内容のコピーオブジェクト</returns>
        Public Function Copy() As CWatermark
            Dim wRetWork As New CWatermark

            With wRetWork
                .Enable = Me.Enable
                .Type = Me.Type
                .Density = Me.Density
                ' Cloned through its own Copy so edits to the clone's position adjustment do not
                ' reach the source.
                .PositionAdjust = Me.PositionAdjust.Copy()
            End With

            Return wRetWork

        End Function

        ''' <summary>
        ''' プロパティの値が等しいか比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果（True:一致、False:不一致）</returns>
        Public Function Equals(ByVal objInfo As CWatermark) As Boolean
            With objInfo
                ' String comparison is ordinal and case-sensitive, so "on" and "On" differ; the
                ' first differing field ends the check.
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Density.Equals(.Density) = False Then Return False
                If Me.PositionAdjust.Equals(.PositionAdjust) = False Then Return False
            End With

            Return True

        End Function

    End Class

End Namespace
