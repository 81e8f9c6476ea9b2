' Holds the permanent image adjustment settings: a density shift child object and three level
' values kept as text. The strings start empty rather than Nothing, so Equals on a default
' instance cannot throw on them, and Copy and Equals cover the same four members.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' With no XmlType attribute, XmlSerializer uses the class name as this type's XML name.
    ''' </summary>
    Public Class CPermanentImageAdjust

        Private myDensityShift As New CDensityShift
        ''' <summary>
        ''' Empty text is the default for all three levels, and nothing in this class restricts
        ''' which text they may hold.
        ''' </summary>
        Private myLevelType As String = ""
        Private myAeLevel As String = ""
        Private myAcsLevel As String = ""

        ''' <summary>
        ''' 4.3.1
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DensityShift() As CDensityShift
            Get
                Return myDensityShift
            End Get
            Set(ByVal value As CDensityShift)
                myDensityShift = value
            End Set
        End Property

        ''' <summary>
        ''' 4.3.2
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LevelType() As String
            Get
                Return myLevelType
            End Get
            Set(ByVal value As String)
                myLevelType = value
            End Set
        End Property

        ''' <summary>
        ''' 4.3.3
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AeLevel() As String
            Get
                Return myAeLevel
            End Get
            Set(ByVal value As String)
                myAeLevel = value
            End Set
        End Property

        ''' <summary>
        ''' 4.3.4
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AcsLevel() As String
            Get
                Return myAcsLevel
            End Get
            Set(ByVal value As String)
                myAcsLevel = value
            End Set
        End Property

        ''' <summary>
        ''' DensityShift is replaced with its own Copy and the three strings are shared as they are;
        ''' a DensityShift of Nothing makes this throw NullReferenceException.
        ''' </summary>
        Public Function Copy() As CPermanentImageAdjust
            Dim objPermanentImageAdjust As New CPermanentImageAdjust()
            objPermanentImageAdjust.DensityShift = Me.DensityShift.Copy
            objPermanentImageAdjust.LevelType = Me.LevelType
            objPermanentImageAdjust.AeLevel = Me.AeLevel
            objPermanentImageAdjust.AcsLevel = Me.AcsLevel
            Return objPermanentImageAdjust
        End Function

        ''' <summary>
        ''' Stops at the first differing member; the text comparisons are ordinal and
        ''' case-sensitive, and a member set to Nothing on this side throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
            With objInfo
                If DensityShift.Equals(.DensityShift) = False Then Return False
                If LevelType.Equals(.LevelType) = False Then Return False
                If AeLevel.Equals(.AeLevel) = False Then Return False
                If AcsLevel.Equals(.AcsLevel) = False Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
