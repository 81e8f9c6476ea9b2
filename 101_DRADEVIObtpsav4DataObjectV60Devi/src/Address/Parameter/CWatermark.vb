' Holds watermark settings as text plus a nested CPositionAdjust object, serialised under the XML
' type name Watermark. The constructor creates the nested object, so Copy and Equals can call into
' it on a fresh instance. Copy builds a new instance and hands the nested part to its own Copy.
' Equals compares field by field and stops at the first mismatch.
Option Strict On

Imports System.Xml.Serialization

Namespace Address.Parameter
    <XmlType("Watermark")> Public Class CWatermark

#Region "Property"
        ''' <summary>
        ''' The three text fields start as empty strings rather than Nothing, so Equals can call
        ''' String.Equals on them on a new instance; that comparison is ordinal and case-sensitive.
        ''' </summary>
        Dim myEnable As String = ""
        Dim myType As String = ""
        Dim myDensity As String = ""
        Dim myPositionAdjust As CPositionAdjust

        Public Property Enable As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
        Public Property Type As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property
        Public Property Density As String
            Get
                Return Me.myDensity
            End Get
            Set(ByVal Value As String)
                Me.myDensity = Value
            End Set
        End Property
        Public Property PositionAdjust As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(ByVal Value As CPositionAdjust)
                myPositionAdjust = Value
            End Set
        End Property

#End Region
        Public Sub New()
            Me.myPositionAdjust = New CPositionAdjust
        End Sub
#Region "Utility"
        ' Simply copy the instance.
        Public Function Copy() As CWatermark
            Dim objInstance As New CWatermark

            With objInstance
                .Enable = Enable
                .Type = Type
                .Density = Density
                ' The nested object goes through CPositionAdjust.Copy rather than a reference
                ' assignment, and replaces the instance that the new object's constructor made.
                .PositionAdjust = PositionAdjust.Copy()
            End With

            Return objInstance
        End Function

        ' Check the equality of the instance.
        Public Function Equals(ByVal objInfo As CWatermark) As Boolean
            ' objInfo must not be Nothing, since its members are read directly.
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If Type.Equals(.Type) = False Then Return False
                If Density.Equals(.Density) = False Then Return False
                If PositionAdjust.Equals(.PositionAdjust) = False Then Return False
            End With

            Return True          ' agree
        End Function

#End Region

    End Class
End Namespace
