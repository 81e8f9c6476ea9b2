' Holds permanent image adjustment settings as one child density shift object and three level
' values kept as strings, laid out for XmlSerializer. The strings start empty and the child starts
' as a new object, so a fresh instance has no slot holding Nothing. Copy takes a copy from the
' child and assigns the strings directly. Equals compares the child by its own Equals and the
' strings ordinally, returning False at the first difference.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> _
    Public Class CPermanentImageAdjust

        Private myDensityShift As New Parameter.CDensityShift
        Public Property DensityShift() As Parameter.CDensityShift
            Get
                Return myDensityShift
            End Get
            Set(ByVal value As Parameter.CDensityShift)
                myDensityShift = value
            End Set
        End Property

        ''' <summary>
        ''' An empty string is the starting value. Equals treats two empty values as equal, and
        ''' nothing here checks the text against a set of allowed levels.
        ''' </summary>
        Private myLevelType As String = ""
        Public Property LevelType() As String
            Get
                Return myLevelType
            End Get
            Set(ByVal value As String)
                myLevelType = value
            End Set
        End Property

        Private myAeLevel As String = ""
        Public Property AeLevel() As String
            Get
                Return myAeLevel
            End Get
            Set(ByVal value As String)
                myAeLevel = value
            End Set
        End Property

        Private myAcsLevel As String = ""
        Public Property AcsLevel() As String
            Get
                Return myAcsLevel
            End Get
            Set(ByVal value As String)
                myAcsLevel = value
            End Set
        End Property


        ' ==============================================================================
        ' To copy the object
        ' ==============================================================================
        Public Function Copy() As CPermanentImageAdjust

            Dim objInfo As New CPermanentImageAdjust

            With objInfo

                ' Only the child object needs its own copy; the three strings are immutable and
                ' can be shared.
                .DensityShift = DensityShift.Copy()

                .LevelType = LevelType
                .AeLevel = AeLevel
                .AcsLevel = AcsLevel

            End With

            Return objInfo
        End Function

        ' ==============================================================================
        ' To compare data
        ' ==============================================================================
        Public Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean

            ' objInfo and every member of this instance must be non-Nothing, since each check
            ' calls Equals on this side's value and reads the other side through the With block.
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

            ' Reached only when the density shift and all three level strings match.
            Return True

        End Function

    End Class

End Namespace
