' Holds watermark print settings, three strings plus a nested CPositionAdjust, serialized by
' XmlSerializer under the name Watermark. The constructor always creates the nested object, and
' Copy and Equals then call it without checking for Nothing. Copy asks the nested object for its
' own Copy, and Equals walks the four members in order and stops at the first difference.
Namespace Address.Parameter
    ''' <summary>
    ''' 透かし印字機能
    ''' </summary>
    <System.Xml.Serialization.XmlType("Watermark")> _
    Public Class CWatermark

        ''' <summary>
        ''' This is plain on/off text with no Boolean view here; Equals compares it exactly, so "On"
        ''' and "on" differ.
        ''' </summary>
        Private myEnable As String   'ON/OFF
        Private myType As String  '文書タイプ
        Private myDensity As String  '密度
        ''' <summary>
        ''' If a caller sets PositionAdjust to Nothing, Copy and Equals raise
        ''' NullReferenceException.
        ''' </summary>
        Private myPositionAdjust As CPositionAdjust

#Region "プロパティー"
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

#End Region

#Region "コンストラクタ"
        '透かし印字
        '------------------------------------------------------------------------------'
        '　機能：コンストラクタ                                                         '
        '------------------------------------------------------------------------------'
        Public Sub New()
            ' Empty text rather than Nothing lets Equals call String.Equals on these fields of a
            ' new object.
            myEnable = ""
            myType = ""
            myDensity = ""
            myPositionAdjust = New CPositionAdjust
        End Sub

#End Region

#Region "ユーティリティー"

        '-------------------------------------------------------------------------------
        '機能　: コピー処理
        '引数　: なし
        '返り値: CWatermark
        '-------------------------------------------------------------------------------
        Public Function Copy() As CWatermark

            Dim retVal As New CWatermark
            With retVal
                .Enable = Me.Enable
                .Type = Me.Type
                .Density = Me.Density
                ' The result gets the object returned by CPositionAdjust.Copy, not this instance's
                ' reference.
                .PositionAdjust = Me.PositionAdjust.Copy
            End With

            Return retVal

        End Function

        '-------------------------------------------------------------------------------
        '機能　: 等号演算子
        '詳細　: データの等価比較を行う。
        '引数　: CWatermark
        '返り値: 等しい = True, 等しくない = False
        '-------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CWatermark) As Boolean
            ' objInfo must not be Nothing. All three strings use case-sensitive String.Equals, and
            ' the nested object decides its own equality through its Equals.
            Dim cmpTo As CWatermark = objInfo

            'オンオフ判定
            If Not Enable.Equals(cmpTo.Enable) Then
                Return False
            End If
            '文書タイプ判定
            If Not Type.Equals(cmpTo.Type) Then
                Return False
            End If
            '密度判定
            If Not Density.Equals(cmpTo.Density) Then
                Return False
            End If
            '文字列透かし位置判定
            If Not PositionAdjust.Equals(cmpTo.PositionAdjust) Then
                Return False
            End If
            Return True
        End Function

#End Region

    End Class

End Namespace
