' Holds watermark settings as three strings and a nested position-adjust object, written to XML
' under the type name "Watermark". Copy builds an independent instance by copying the strings and
' calling Copy on the nested object. The typed Equals compares the same four members one by one.
' Adding a member therefore means updating both methods together.
Namespace Address.Parameter

    ''' <summary>
    ''' The XML type name is fixed here, so serialized data keeps the name "Watermark". All four
    ''' properties are read-write, as XmlSerializer needs, and start as empty strings and a fresh
    ''' CPositionAdjust, so none is Nothing after construction.
    ''' </summary>
    <System.Xml.Serialization.XmlType("Watermark")> _
Public Class CWatermark

        ''' <summary>有効</summary>
        Private myEnable As String = ""
        ''' <summary>種類</summary>
        Private myType As String = ""
        ''' <summary>濃度</summary>
        Private myDensity As String = ""

        ''' <summary>位置調整</summary>
        Private myPositionAdjust As New CPositionAdjust

        ''' <summary>有効</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>種類</summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>濃度</summary>
        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal Value As String)
                myDensity = Value
            End Set
        End Property

        ''' <summary>位置調整</summary>
        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(ByVal Value As CPositionAdjust)
                ' Assigning stores the caller's reference, so that object is shared rather than
                ' copied; Copy is the way to get an independent one.
                myPositionAdjust = Value
            End Set
        End Property


        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWatermark

            Dim objInstanceData As New CWatermark        'コピー先インスタンス
            Dim objOriginal As CWatermark = Me      '自インスタンス

            With objInstanceData            'コピー処理実行
                .Enable = objOriginal.Enable()
                .Type = objOriginal.Type()
                .Density = objOriginal.Density()
                ' The nested object is taken from its own Copy instead of being shared by
                ' reference with this instance.
                .PositionAdjust = objOriginal.PositionAdjust.Copy()
            End With

            Return objInstanceData
        End Function


        ''' <summary>
        ''' 等価比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True：等価, False：非等価</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWatermark) As Boolean
            ' objInfo must not be Nothing, and no member on either side may be Nothing, because
            ' each comparison calls Equals on them directly.
            Dim thisTarget As CWatermark = objInfo          '比較対象

            '等価比較

            If Not Me.Enable.Equals(thisTarget.Enable()) Then Return (False)
            If Not Me.Type.Equals(thisTarget.Type()) Then Return (False)
            If Not Me.Density.Equals(thisTarget.Density()) Then Return (False)
            ' String checks use String.Equals, which is ordinal, so "On" and "on" differ. The
            ' position check is left to CPositionAdjust.Equals and runs only if the three strings
            ' match.
            If Not Me.PositionAdjust.Equals(thisTarget.PositionAdjust()) Then Return (False)

            Return (True)

        End Function

    End Class

End Namespace
