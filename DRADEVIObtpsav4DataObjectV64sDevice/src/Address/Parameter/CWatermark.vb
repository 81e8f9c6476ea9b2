' Holds watermark settings as three strings plus a nested CPositionAdjust, serialized by
' XmlSerializer under the type name Watermark. Copy builds a new instance, takes the three strings
' as they are and calls CPositionAdjust.Copy for the nested object, so the copy does not hold this
' instance's position reference. Equals compares the same four members in order and returns False
' at the first mismatch.
Imports System.Xml.Serialization
Namespace Address.Parameter
    ''' <summary>
    ''' 透かし情報クラス
    ''' </summary>
    <XmlType(TypeName:="Watermark")> _
    Public Class CWatermark
        Private myEnable As String = ""
        Private myType As String = ""
        Private myDensity As String = ""
        ''' <summary>
        ''' Created at declaration so that Copy and Equals can call into it on a freshly constructed
        ''' instance without a Nothing check.
        ''' </summary>
        Private myPositionAdjust As CPositionAdjust = New CPositionAdjust()

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal Value As String)
                myDensity = Value
            End Set
        End Property
        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(ByVal Value As CPositionAdjust)
                myPositionAdjust = Value
            End Set
        End Property


        Public Function Copy() As CWatermark
            Dim objInfo As New CWatermark
            With objInfo
                .Enable = Enable
                .Type = Type
                .Density = Density
                .PositionAdjust = PositionAdjust.Copy()
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' The string comparisons are ordinal and case-sensitive, so "On" and "on" differ. The
        ''' caller must pass a non-Nothing instance, because the With block reads its members
        ''' directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWatermark) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not Type.Equals(.Type) Then Return False
                If Not Density.Equals(.Density) Then Return False
                If Not PositionAdjust.Equals(.PositionAdjust) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
