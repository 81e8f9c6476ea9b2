' Holds watermark settings serialized to XML as Watermark: three strings (Enable, Type, Density)
' and a nested CPositionAdjust. Copy builds a new instance with the strings and a copy of the
' nested position object. Equals checks the strings and then delegates to the nested object's
' Equals.
Option Explicit On

Namespace Address.Parameter
    '
    ' Watermarkオブジェクト
    '
    <System.Xml.Serialization.XmlType(TypeName:="Watermark")> _
    Public Class CWatermark
        Private myEnable As String
        Private myType As String
        Private myDensity As String

        ''' <summary>
        ''' Created by the constructor. The setter stores whatever reference it is given, so Copy
        ''' and Equals need it to be non-Nothing.
        ''' </summary>
        Private myPositionAdjust As CPositionAdjust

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

        Public Sub New()
            myEnable = ""
            myType = ""
            myDensity = ""
            ' Non-Nothing from construction, so Copy and Equals can call into it directly.
            myPositionAdjust = New CPositionAdjust
        End Sub

        ''' <summary>
        ''' オブジェクト間COPY
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>コピー先ｵﾌﾞｼﾞｪｸﾄ生成</remarks>
        Public Function Copy() As CWatermark
            Dim objInfo As New CWatermark
            With objInfo
                .Enable = Me.Enable
                .Type = Me.Type
                .Density = Me.Density
                ' The nested object is copied through its own Copy, so the new instance does not
                ' share it with this one.
                .PositionAdjust = Me.PositionAdjust.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクトの比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True/False:一致/不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWatermark) As Boolean
            With objInfo
                ' String comparisons are ordinal and case-sensitive. The position check runs only
                ' after all three strings match, and objInfo must be non-Nothing.
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.Density.Equals(.Density) = False Then
                    Return False
                End If

                If Me.PositionAdjust.Equals(.PositionAdjust) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
    End Class
End Namespace
