Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
   ''' <summary>
   ''' Object Information For Image Adjust Permanent (PSA V2)
   ''' <para>Name Space: bt.psa.v2.DataObject.Device.AdminSetting.Permanent</para>
   ''' <para>Class Name: CPermanentImageAdjust</para>
   ''' </summary>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent")> _
    Public Class CPermanentImageAdjust
        ''' <summary>
        ''' Only DensityShift is created in New. The three level strings start as "" so that Equals
        ''' can call String.Equals on them; setting one to Nothing makes Equals throw.
        ''' </summary>
        Private myDensityShift As CDensityShift
        ''' <summary>
        ''' The levels are kept as text, so Equals compares them ordinally and case-sensitively; "5"
        ''' and "05" differ.
        ''' </summary>
        Private myLevelType As String = ""
        Private myAeLevel As String = ""
        Private myAcsLevel As String = ""

        ''' <summary>
        ''' Density Shift setting (5.17)
        ''' </summary>
        Public Property DensityShift() As CDensityShift
            Get
                Return myDensityShift
            End Get
            Set(ByVal Value As CDensityShift)
                myDensityShift = Value
            End Set
        End Property
        ''' <summary>
        ''' Level Type (5.18)
        ''' </summary>
        Public Property LevelType() As String
            Get
                Return myLevelType
            End Get
            Set(ByVal Value As String)
                myLevelType = Value
            End Set
        End Property
        ''' <summary>
        ''' Ae Level (5.19)
        ''' </summary>
        Public Property AeLevel() As String
            Get
                Return myAeLevel
            End Get
            Set(ByVal Value As String)
                myAeLevel = Value
            End Set
        End Property
        ''' <summary>
        ''' Acs Level (5.20)
        ''' </summary>
        Public Property AcsLevel() As String
            Get
                Return myAcsLevel
            End Get
            Set(ByVal Value As String)
                myAcsLevel = Value
            End Set
        End Property
        ''' <summary>
        ''' Structure Function
        ''' </summary>
        ''' <remarks>
        ''' <para>Create Date: 2010/05/06</para>
        ''' </remarks>
        Public Sub New()
            myDensityShift = New CDensityShift
        End Sub

        ''' <summary>
        ''' Copy data
        ''' </summary>
        ''' <returns>return CPermanentImageAdjust object</returns>
        ''' <remarks>
        ''' <para>Create Date: 2010/05/06</para>
        ''' </remarks>
        Public Function Copy() As CPermanentImageAdjust
            Dim CopyInfo As New CPermanentImageAdjust

            With CopyInfo
                .DensityShift = Me.DensityShift.Copy
                ' Plain assignment is enough for strings because they are immutable; only
                ' DensityShift needs its own Copy.
                .LevelType = Me.LevelType
                .AeLevel = Me.AeLevel
                .AcsLevel = Me.AcsLevel
            End With

            Return CopyInfo
        End Function
        ''' <summary>
        ''' Compare object
        ''' </summary>
        ''' <param name="objInfo">CPermanentImageAdjust object</param>
        ''' <returns>True: Equal
        ''' <para> False: Not Equal</para></returns>
        ''' <remarks>
        ''' <para>Create Date: 2010/05/06</para>
        ''' </remarks>
        Public Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean

            ' objInfo must not be Nothing. Checks stop at the first field that differs.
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
