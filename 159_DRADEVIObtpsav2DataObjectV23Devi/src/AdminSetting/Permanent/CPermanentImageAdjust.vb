' Holds permanent image adjustment settings as an XML-serializable object: one density shift child
' object and three level settings kept as strings. Copy and Equals cover all four in declaration
' order.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent")> _
    Public Class CPermanentImageAdjust
        ''' <summary>
        ''' Copy and Equals call this object directly, so assigning Nothing makes both of them
        ''' throw.
        ''' </summary>
        Private myDensityShift As New Parameter.CDensityShift

        Public Property DensityShift() As Parameter.CDensityShift
            Get
                Return (myDensityShift)
            End Get
            Set(ByVal Value As Parameter.CDensityShift)
                myDensityShift = Value
            End Set
        End Property

        ''' <summary>
        ''' The three level strings start empty, not Nothing, so Equals can call String.Equals on
        ''' them; that comparison is ordinal and case-sensitive.
        ''' </summary>
        Private myLevelType As String = ""

        Public Property LevelType() As String
            Get
                Return (myLevelType)
            End Get
            Set(ByVal Value As String)
                myLevelType = Value
            End Set
        End Property

        Private myAeLevel As String = ""

        Public Property AeLevel() As String
            Get
                Return (myAeLevel)
            End Get
            Set(ByVal Value As String)
                myAeLevel = Value
            End Set
        End Property

        Private myAcsLevel As String = ""

        Public Property AcsLevel() As String
            Get
                Return (myAcsLevel)
            End Get
            Set(ByVal Value As String)
                myAcsLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' The child object is copied through its own Copy and the strings by assignment.
        ''' </summary>
        Public Function Copy() As CPermanentImageAdjust

            Dim objInfo As New CPermanentImageAdjust()
            With objInfo
                .DensityShift = DensityShift.Copy()
                .LevelType = LevelType
                .AeLevel = AeLevel
                .AcsLevel = AcsLevel
            End With
            Copy = objInfo

        End Function

        Public Overloads Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean

            ' objInfo must not be Nothing; the first mismatch returns False without checking the
            ' rest.
            With objInfo
                If Not DensityShift.Equals(.DensityShift) Then
                    Return False
                End If
                If Not LevelType.Equals(.LevelType) Then
                    Return False
                End If
                If Not AeLevel.Equals(.AeLevel) Then
                    Return False
                End If
                If Not AcsLevel.Equals(.AcsLevel) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
End Namespace
