' Holds a device's fax display settings together with four line settings of the same type, and
' lets them be duplicated and compared as one unit. The constructor gives every member a new
' instance. Copy and Equals rely on that, because they call into each member without checking for
' Nothing. Copy creates a new container and overwrites each member with that member's Copy. Equals
' compares the display setting first and then lines one to four, returning at the first
' difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent

Namespace AdminSetting
#Region "CDeviceFaxSetting Class"
    '''-----------------------------------------------------------------------------
    ''' Project    : Data Object
    ''' Class     : Permanent.CDeviceFaxSetting
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Device Fax information
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Class CDeviceFaxSetting
        ''' <summary>
        ''' DisplaySetting
        ''' </summary>
        Private myDisplaySetting As CFaxDisplaySetting
        ''' <summary>
        ''' Line1
        ''' </summary>
        Private myLine1 As CFaxLineSetting
        ''' <summary>
        ''' Line2
        ''' </summary>
        Private myLine2 As CFaxLineSetting
        ''' <summary>
        ''' Line3
        ''' </summary>
        Private myLine3 As CFaxLineSetting
        ''' <summary>
        ''' Line4
        ''' </summary>
        Private myLine4 As CFaxLineSetting

        ''' <summary>
        ''' DisplaySetting
        ''' </summary>
        Public Property DisplaySetting() As CFaxDisplaySetting
            Get
                Return myDisplaySetting
            End Get
            Set(ByVal Value As CFaxDisplaySetting)
                myDisplaySetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Line1
        ''' </summary>
        Public Property Line1() As CFaxLineSetting
            Get
                Return myLine1
            End Get
            Set(ByVal Value As CFaxLineSetting)
                myLine1 = Value
            End Set
        End Property
        ''' <summary>
        ''' Line2
        ''' </summary>
        Public Property Line2() As CFaxLineSetting
            Get
                Return myLine2
            End Get
            Set(ByVal Value As CFaxLineSetting)
                myLine2 = Value
            End Set
        End Property
        ''' <summary>
        ''' Line3
        ''' </summary>
        Public Property Line3() As CFaxLineSetting
            Get
                Return myLine3
            End Get
            Set(ByVal Value As CFaxLineSetting)
                myLine3 = Value
            End Set
        End Property
        ''' <summary>
        ''' Line4
        ''' </summary>
        Public Property Line4() As CFaxLineSetting
            Get
                Return myLine4
            End Get
            Set(ByVal Value As CFaxLineSetting)
                myLine4 = Value
            End Set
        End Property
        ''' <summary>
        ''' Constractor
        ''' </summary>
        Public Sub New()
            ' All five members start non-Nothing; setting any of them to Nothing through its
            ' property makes Copy and Equals throw NullReferenceException.
            myDisplaySetting = New CFaxDisplaySetting
            ' Each line gets its own instance, so changing one line's object does not affect
            ' another unless the same object is later assigned to more than one line property.
            myLine1 = New CFaxLineSetting
            myLine2 = New CFaxLineSetting
            myLine3 = New CFaxLineSetting
            myLine4 = New CFaxLineSetting
        End Sub

        ''' <summary>
        ''' Make deep copy of the object.
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CDeviceFaxSetting
            ' The members created by this New are replaced below, so the result holds only the
            ' objects returned by each member's Copy.
            Dim objInfo As New CDeviceFaxSetting
            With objInfo
                .DisplaySetting = Me.DisplaySetting.Copy
                ' Each line is copied from the same-numbered line of the source, so Line1 of the
                ' copy always comes from Line1 here and line order is preserved.
                .Line1 = Me.Line1.Copy
                .Line2 = Me.Line2.Copy
                .Line3 = Me.Line3.Copy
                .Line4 = Me.Line4.Copy
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' Compare the specified object with the another CDeviceFaxSetting object
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean
            ' objInfo itself is not checked, so Nothing raises NullReferenceException. As an
            ' Overloads with a typed parameter, this method is chosen only when the argument is
            ' statically a CDeviceFaxSetting; otherwise Object.Equals is used.
            With objInfo
                If Not Me.DisplaySetting.Equals(.DisplaySetting) Then
                    Return False
                End If
                ' Lines are matched by position only, so swapping Line1 and Line2 between
                ' otherwise identical settings returns False here unless the two lines are
                ' themselves equal.
                If Not Me.Line1.Equals(.Line1) Then
                    Return False
                End If
                If Not Me.Line2.Equals(.Line2) Then
                    Return False
                End If
                If Not Me.Line3.Equals(.Line3) Then
                    Return False
                End If
                If Not Me.Line4.Equals(.Line4) Then
                    Return False
                End If
            End With
            ' Reached only when the display setting and all four lines match under their own
            ' Equals.
            Return True
        End Function

    End Class
#End Region
End Namespace
