' Holds watermark settings as three strings plus a nested CPositionAdjust, written by
' XmlSerializer under the type name Watermark. The constructor starts every string empty and
' creates its own position object, Copy builds a new instance and copies the position through
' CPositionAdjust.Copy so the two do not share it, and Equals stops at the first differing field.
Namespace Address.Parameter
''' <summary>
''' ウォーターマークプロパティ
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="Watermark")> _
Public Class CWatermark
    Private myEnable As String
    Private myType As String
    Private myDensity As String
    ''' <summary>
    ''' Owned by this instance; the setter accepts any reference, but Copy and Equals call members
    ''' on it, so it must not be Nothing when they run.
    ''' </summary>
    Private myPositionAdjust As CPositionAdjust

    ''' <summary>
    ''' 有りプロパティ
    ''' </summary>
    Public Property Enable() As String
        Get
            Enable = myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property
    ''' <summary>
    ''' タイププロパティ
    ''' </summary>
    Public Property Type() As String
        Get
            Type = myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property
    ''' <summary>
    ''' 濃度プロパティ
    ''' </summary>
    Public Property Density() As String
        Get
            Density = myDensity
        End Get
        Set(ByVal Value As String)
            myDensity = Value
        End Set
    End Property
    ''' <summary>
    ''' ウォーターマーク位置プロパティ
    ''' </summary>
    Public Property PositionAdjust() As CPositionAdjust
        Get
            PositionAdjust = myPositionAdjust
        End Get
        Set(ByVal Value As CPositionAdjust)
            myPositionAdjust = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        myEnable = ""
        myType = ""
        myDensity = ""
        myPositionAdjust = New CPositionAdjust
    End Sub

    ''' <summary>
    ''' インスタンスコピー関数
    ''' </summary>
    Public Function Copy() As CWatermark
        Dim objNew As New CWatermark
        With objNew
            .Enable = Enable
            .Type = Type
            .Density = Density
            ' Copies the nested object rather than the reference, so changing the copy's position
            ' leaves this instance unchanged.
            .PositionAdjust = PositionAdjust.Copy
        End With
        Copy = objNew
    End Function

    ''' <summary>
    ''' インスタンス比較関数
    ''' </summary>
    ''' <param name="objInfo">比較したいインスタンス</param>
    Public Function Equals(ByVal objInfo As CWatermark) As Boolean
        With objInfo
            ' Strings are compared ordinally in field order, then the position through its own
            ' Equals; objInfo must not be Nothing because its members are read directly.
            If Not (Enable.Equals(.Enable)) Then
                Equals = False
                Exit Function
            End If
            If Not (Type.Equals(.Type)) Then
                Equals = False
                Exit Function
            End If
            If Not (Density.Equals(.Density)) Then
                Equals = False
                Exit Function
            End If
            If Not (PositionAdjust.Equals(.PositionAdjust)) Then
                Equals = False
                Exit Function
            End If
        End With
        Equals = True
    End Function

End Class
End Namespace
