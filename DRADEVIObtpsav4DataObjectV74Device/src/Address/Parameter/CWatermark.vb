' Holds watermark settings (enable, type and density strings plus a nested position adjustment)
' for XmlSerializer under the type name Watermark. The constructor leaves every string empty and
' always creates a fresh position-adjust object. Copy duplicates the strings and asks the nested
' object for its own copy. Equals checks the three strings exactly and then delegates to the
' nested object's Equals. Unlike the sibling settings classes, this class has no SetDefault and no
' Boolean view of Enable.
Option Strict On
Imports System.Xml.Serialization

Namespace Address.Parameter

    <XmlTypeAttribute(TypeName:="Watermark")> _
    Public Class CWatermark
#Region "定数定義"

#End Region

#Region " メンバ "
        ''' <summary>
        ''' Plain strings with no fixed set of values in this class; whatever text the XML or a
        ''' caller supplies is stored and compared as is.
        ''' </summary>
        Private myEnable As String
        Private myType As String
        Private myDensity As String
#End Region

#Region " XMLシリアル化用プロパティ "
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Type
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        ''' <summary>
        ''' Density
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal value As String)
                myDensity = value
            End Set
        End Property
        ''' <summary>
        ''' PositionAdjust
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(ByVal value As CPositionAdjust)
                myPositionAdjust = value
            End Set
        End Property
        Private myPositionAdjust As CPositionAdjust

#End Region
#Region " コンストラクタ "

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
            ' ''デフォルト値をセット
            myEnable = ""
            myType = ""
            myDensity = ""
            ' Creating the nested object here keeps PositionAdjust from being Nothing for Copy and
            ' Equals, which both call into it without a check.
            myPositionAdjust = New CPositionAdjust()
        End Sub

#End Region

#Region " Copy メソッド "
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWatermark
            Dim objInfo As New CWatermark()
            objInfo.Enable = Me.Enable
            objInfo.Type = Me.Type
            objInfo.Density = Me.Density
            ' Deep copy: the nested object is duplicated through its own Copy, so changing the
            ' copy's position settings does not affect this instance.
            objInfo.PositionAdjust = Me.PositionAdjust.Copy()
            Return objInfo
        End Function
#End Region

#Region " Equals メソッド "
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <returns>比較結果(True:同一 False:異なる)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWatermark) As Boolean
            Dim objCompareInfo As CWatermark
            objCompareInfo = CType(objInfo, CWatermark)

            ' objInfo must not be Nothing. The three strings are compared ordinally and
            ' case-sensitively, and the first mismatch returns False without reaching the nested
            ' comparison.
            With objCompareInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.Density.Equals(.Density) Then
                    Return False
                End If
                ' Whether the position adjustments are equal is decided entirely by that class's
                ' own Equals.
                If Not Me.PositionAdjust.Equals(.PositionAdjust) Then
                    Return False
                End If
            End With
            objCompareInfo = Nothing
            Return True

        End Function
#End Region

    End Class
End Namespace
