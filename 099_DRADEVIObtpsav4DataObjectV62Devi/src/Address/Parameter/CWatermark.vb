' Holds watermark settings as three strings plus a nested CPositionAdjust object, and is
' serialized to XML as the Watermark type. Copy builds a new instance, copies the strings and
' calls CPositionAdjust.Copy, so the copy gets its own position object. Equals compares the three
' strings in order and then passes the nested object to its own Equals, returning False at the
' first difference.
Imports System.Xml.Serialization


Namespace Address.Parameter

    ''' <summary>
    ''' 透かし情報
    ''' </summary>
    <XmlType(TypeName:= "Watermark")> _
    Public Class CWatermark
        ''' <summary>
        ''' All three strings start as empty strings rather than Nothing. Equals depends on this,
        ''' because it calls String.Equals on them directly.
        ''' </summary>
        Private myEnable As String = ""
        Private myType As String = ""
        Private myDensity As String = ""
        ''' <summary>
        ''' Created when the object is built, so PositionAdjust is never Nothing on a new instance.
        ''' Copy and Equals call into it without a check.
        ''' </summary>
        Private myPositionAdjust As CPositionAdjust = New CPositionAdjust()
        ''' <summary>
        ''' 透かし
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property
        ''' <summary>
        '''  透かし文字列　のキー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Set(ByVal value As String)
                myType = value
            End Set
            Get
                Return myType
            End Get
        End Property
        ''' <summary>
        '''  透かし濃度
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Density() As String
            Set(ByVal value As String)
                myDensity = value
            End Set
            Get
                Return myDensity
            End Get
        End Property
        ''' <summary>
        '''  透かし位置補正
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PositionAdjust() As CPositionAdjust
            Set(ByVal value As CPositionAdjust)
                ' Stores the reference as given, so an object passed in from outside stays shared
                ' with the caller. Assigning Nothing here would make a later Copy or Equals call
                ' fail.
                myPositionAdjust = value
            End Set
            Get
                Return myPositionAdjust
            End Get
        End Property
        ''' <summary>
        '''  コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWatermark
            ' The new instance's default CPositionAdjust is replaced in the last assignment below,
            ' so the copy ends up holding a separate nested object.
            Dim wTarget As CWatermark = New CWatermark()

            With wTarget
                .Enable = Me.Enable
                .Type = Me.Type
                .Density = Me.Density
                .PositionAdjust = Me.PositionAdjust.Copy()
            End With

            Return wTarget
        End Function
        ''' <summary>
        ''' 等しいかチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWatermark) As Boolean
            ' objInfo must not be Nothing, because its members are read without a check.
            ' String.Equals compares ordinally, so "on" and "On" count as different.
            Dim wOtherPart As CWatermark = objInfo

            If Not (Me.Enable.Equals(wOtherPart.Enable)) Then
                Return (False)
            End If
            If Not (Me.Type.Equals(wOtherPart.Type)) Then
                Return (False)
            End If
            If Not (Me.Density.Equals(wOtherPart.Density)) Then
                Return (False)
            End If
            ' The nested position settings are compared by CPositionAdjust's own Equals. How deep
            ' that comparison goes depends on that type.
            If Not (Me.PositionAdjust.Equals(CType(wOtherPart, CWatermark).PositionAdjust)) Then
                Return (False)
            End If
            wOtherPart = Nothing

            Return (True)
        End Function
    End Class
End Namespace
