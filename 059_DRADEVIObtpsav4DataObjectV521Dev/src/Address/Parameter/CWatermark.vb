' Groups watermark settings into one XML-serializable object: three free-text strings and a nested
' position adjustment. Copy builds a deep duplicate by calling the nested object's own Copy.
' Equals compares the strings ordinally, then delegates to the nested object's Equals, stopping at
' the first difference.
Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(TypeName:="Watermark")> Public Class CWatermark

#Region "Properties"
        ''' <summary>
        ''' Unlike the other parameter classes here, Enable starts empty rather than "False" or
        ''' "Off", and it has no Boolean companion property.
        ''' </summary>
        Private myEnable As String = ""
        Public Property [Enable]() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Private myType As String = ""
        Public Property [Type]() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Private myDensity As String = ""
        Public Property [Density]() As String
            Get
                Return myDensity
            End Get
            Set(ByVal Value As String)
                myDensity = Value
            End Set
        End Property

        ''' <summary>
        ''' Created together with the object, because Copy and Equals call into it and both need an
        ''' instance to be set.
        ''' </summary>
        Private myPositionAdjust As CPositionAdjust = New CPositionAdjust()
        Public Property [PositionAdjust]() As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(ByVal Value As CPositionAdjust)
                myPositionAdjust = Value
            End Set
        End Property
#End Region

        Public Function Copy() As CWatermark
            Dim resInfo As CWatermark = New CWatermark
            With resInfo
                .Enable = Me.Enable
                .Type = Me.Type
                .Density = Me.Density
                ' Copies the nested object instead of sharing the reference, so changing the
                ' duplicate's position leaves the source alone.
                .PositionAdjust = Me.PositionAdjust.Copy()
            End With
            Return resInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CWatermark) As Boolean

            With objInfo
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

    End Class

End Namespace
