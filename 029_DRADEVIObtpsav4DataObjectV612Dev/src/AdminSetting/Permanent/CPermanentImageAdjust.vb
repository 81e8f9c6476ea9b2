' Holds the permanent image-adjustment settings: one nested density-shift object and three level
' strings that start as "" instead of Nothing. Copy assigns the strings and calls
' DensityShift.Copy. Equals compares the four members in the same order and stops at the first
' difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' No XmlType attribute is applied, so XmlSerializer uses the class name CPermanentImageAdjust
    ''' as the type name, unlike the copy, device, fax and Ifax classes, which set one.
    ''' </summary>
    Public Class CPermanentImageAdjust

        Private myDensityShift As New CDensityShift
        Public Property DensityShift() As CDensityShift
            Get
                Return myDensityShift
            End Get
            Set(ByVal value As CDensityShift)
                myDensityShift = value
            End Set
        End Property

        ''' <summary>
        ''' The "" initializers mean an untouched instance can run Equals on these strings without
        ''' meeting Nothing.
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

        Public Function Copy() As CPermanentImageAdjust
            Dim retCopy As New CPermanentImageAdjust
            With retCopy
                .DensityShift = DensityShift.Copy
                .LevelType = LevelType
                .AeLevel = AeLevel
                .AcsLevel = AcsLevel
            End With
            Return retCopy
        End Function

        Public Overloads Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
            With objInfo
                If Not DensityShift.Equals(.DensityShift) Then Return False
                If Not LevelType.Equals(.LevelType) Then Return False
                If Not AeLevel.Equals(.AeLevel) Then Return False
                If Not AcsLevel.Equals(.AcsLevel) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
