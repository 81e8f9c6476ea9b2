' Holds a watermark setting that serializes under the XML type name Watermark. It has three
' strings (enabled state, type and density) and a nested position adjustment object. The
' constructor starts the strings empty and creates the nested object. Copy builds a new instance
' whose position adjustment comes from that object's own Copy. Equals compares the three strings
' exactly and then delegates to the nested object's Equals.
Imports System.Xml.Serialization

Namespace Address.Parameter
    <XmlType(TypeName:="Watermark")> _
    Public Class CWatermark
        Private myEnable As String
        Private myType As String
        Private myDensity As String
        Private myPositionAdjust As CPositionAdjust

#Region "プロパティ"
        ' 設定状態
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ' 種別
        Public Overloads Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        ' 濃度
        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal Value As String)
                myDensity = Value
            End Set
        End Property
        ' 位置調整
        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(ByVal Value As CPositionAdjust)
                myPositionAdjust = Value
            End Set
        End Property
#End Region

#Region "メソッド"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Enable starts as an empty string here, not as "False" or "Off".
            myEnable = ""
            myType = ""
            myDensity = ""

            myPositionAdjust = New CPositionAdjust
        End Sub

        ''' <summary>
        ''' インスタンスコピー
        ''' </summary>
        Public Function Copy() As CWatermark
            Dim myWatermark As New CWatermark

            With myWatermark
                .Enable = Me.Enable
                .Type = Me.Type
                .Density = Me.Density
                ' Takes the nested value from PositionAdjust.Copy rather than from the reference
                ' itself. This replaces the object that the new instance's constructor created.
                .PositionAdjust = Me.PositionAdjust.Copy

            End With

            Return myWatermark
        End Function

        ''' <summary>
        ''' 内容比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWatermark) As Boolean

            With objInfo

                ' String.Equals here is ordinal and case-sensitive, so "on" and "On" differ. The
                ' position adjustment is checked last, only after all three strings match.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If

                If Not Me.Density.Equals(.Density) Then
                    Return False
                End If

                If Not Me.PositionAdjust.Equals(.PositionAdjust) Then
                    Return False
                End If

            End With

            Return True
        End Function
#End Region
    End Class
End Namespace
