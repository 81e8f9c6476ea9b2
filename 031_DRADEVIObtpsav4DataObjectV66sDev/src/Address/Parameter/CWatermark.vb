' Holds watermark settings as strings (Enable, Type, Density) together with a nested
' CPositionAdjust, all serialized under the XML type name Watermark. The constructor gives every
' member a non-null value. Copy builds a new instance and fills it one field at a time. Equals
' compares the fields in declaration order and stops at the first one that differs.
Imports System.Xml.Serialization

Namespace Address.Parameter
    <XmlType(TypeName:="Watermark")> _
    Public Class CWatermark

#Region "variables"

        Private myEnable As String
        Private myType As String

        Private myDensity As String
        ''' <summary>
        ''' Created in the constructor. Copy dereferences it, and so does Equals on this instance,
        ''' so setting it to Nothing makes both throw NullReferenceException.
        ''' </summary>
        Private myPositionAdjust As CPositionAdjust

#End Region

#Region " Properties "
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(Value As String)
                myType = Value
            End Set
        End Property
        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(Value As String)
                myDensity = Value
            End Set
        End Property
        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(Value As CPositionAdjust)
                myPositionAdjust = Value
            End Set
        End Property


#End Region

#Region "public function"

        ''' <summary>
        ''' Empty strings, not Nothing, let Equals call String.Equals on each field without a null
        ''' check.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            myEnable = ""
            myType = ""
            myDensity = ""
            myPositionAdjust = New CPositionAdjust()
        End Sub

        ''' <summary>
        ''' The new instance's defaults are all overwritten. The nested value comes from
        ''' PositionAdjust.Copy instead of being assigned by reference.
        ''' </summary>
        Public Function Copy() As CWatermark
            Dim objInfo As New CWatermark()
            With objInfo
                .Enable = Me.Enable
                .Type = Me.Type
                .Density = Me.Density
                .PositionAdjust = Me.PositionAdjust.Copy()
            End With

            Return (objInfo)

        End Function

        ''' <summary>
        ''' Overloads rather than overrides Object.Equals, so it is chosen only for arguments typed
        ''' CWatermark. String comparisons are case-sensitive. A Nothing objInfo throws, while a
        ''' Nothing field on the other side simply compares unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWatermark _
                                         ) As Boolean

            With objInfo
                If (Me.Enable.Equals(.Enable) = False) Then
                    Return False
                End If
                If (Me.Type.Equals(.Type) = False) Then
                    Return False
                End If
                If (Me.Density.Equals(.Density) = False) Then
                    Return False
                End If
                If (Me.PositionAdjust.Equals(.PositionAdjust) = False) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class
   
End Namespace
