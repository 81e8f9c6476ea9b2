' Defines small serializable parameter objects used under the permanent admin settings: Platen and
' Adf choices, auto erase, auto power-off and automatic tray selection. Each exposes read/write
' properties holding strings or nested objects, a Copy that rebuilds a new instance field by
' field, and a typed Equals overload that returns False at the first differing field.
' CAutoPowerOff adds an XmlIgnore Boolean view over its On/Off text.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    Public Class CAmsSelect
        ''' <summary>
        ''' Both strings start empty, and no keyword list restricts them.
        ''' </summary>
        Private myPlaten As String = ""
        Public Property Platen() As String
            Get
                Return myPlaten
            End Get
            Set(ByVal value As String)
                myPlaten = value
            End Set
        End Property

        Private myAdf As String = ""
        Public Property Adf() As String
            Get
                Return myAdf
            End Get
            Set(ByVal value As String)
                myAdf = value
            End Set
        End Property

        Public Function Copy() As CAmsSelect
            Dim objNew As New CAmsSelect

            objNew.Platen = Me.Platen
            objNew.Adf = Me.Adf

            Return objNew
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Comparison is ordinal and case-sensitive, and Overloads
        ''' keeps the inherited reference-based Equals(Object) for calls whose argument is typed
        ''' Object.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAmsSelect) As Boolean

            If Not Me.Platen.Equals(objInfo.Platen) Then Return False
            If Not Me.Adf.Equals(objInfo.Adf) Then Return False

            Return True
        End Function

    End Class

    Public Class CAutoErase
        ''' <summary>
        ''' Enable holds the text False by default, unlike CAutoPowerOff, which uses On and Off. No
        ''' Boolean view exists here.
        ''' </summary>
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Private myType As String = ""
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Private myDensity As String = ""
        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal value As String)
                myDensity = value
            End Set
        End Property

        Public Function Copy() As CAutoErase
            Dim objNew As New CAutoErase

            objNew.Enable = Me.Enable
            objNew.Type = Me.Type
            objNew.Density = Me.Density

            Return objNew
        End Function

        Public Overloads Function Equals(ByVal objInfo As CAutoErase) As Boolean

            If Not Me.Enable.Equals(objInfo.Enable) Then Return False
            If Not Me.Type.Equals(objInfo.Type) Then Return False
            If Not Me.Density.Equals(objInfo.Density) Then Return False

            Return True
        End Function

    End Class

    ''' <summary>
    ''' XmlType fixes the XML type name as AutoPowerOff, independent of the class name.
    ''' </summary>
    <XmlType(TypeName:="AutoPowerOff")> _
    Public Class CAutoPowerOff
        ''' <summary>
        ''' The default comes from COMMON_OFF. The constant can appear after the field because VB
        ''' resolves constants regardless of declaration order.
        ''' </summary>
        Private myEnable As String = COMMON_OFF
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Private myTime As New CTimeValue
        Public Property Time() As CTimeValue
            Get
                Return myTime
            End Get
            Set(ByVal value As CTimeValue)
                myTime = value
            End Set
        End Property

        Public Function Copy() As CAutoPowerOff
            Dim objNew As New CAutoPowerOff
            objNew.Enable = Me.Enable
            ' Time is duplicated through CTimeValue.Copy, so the copy gets its own time object.
            objNew.Time = Me.Time.Copy
            Return objNew
        End Function

        Public Overloads Function Equals(ByVal objInfo As CAutoPowerOff) As Boolean

            If Not Me.Enable.Equals(objInfo.Enable) Then Return False
            If Not Me.Time.Equals(objInfo.Time) Then Return False
            Return True
        End Function
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading normalizes a Nothing or empty Enable to Off and stores that value. From
                ' then on Enable returns Off, which can change the result of Equals.
                If Me.myEnable Is Nothing OrElse Me.myEnable = String.Empty Then Me.myEnable = COMMON_OFF
                If Me.myEnable.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writing stores only On or Off, replacing any other text in Enable.
                If value Then
                    Me.myEnable = COMMON_ON
                Else
                    Me.myEnable = COMMON_OFF
                End If

            End Set
        End Property

    End Class

    ''' <summary>
    ''' Combines an Enable text flag that defaults to False with per-tray settings and a priority
    ''' tray collection.
    ''' </summary>
    Public Class CAutoTraySelect
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Private myEachTray As New CEachTray
        Public Property EachTray() As CEachTray
            Get
                Return myEachTray
            End Get
            Set(ByVal value As CEachTray)
                myEachTray = value
            End Set
        End Property

        Private myPriorityTrayList As New CPriorityTrayCollection
        Public Property PriorityTrayList() As CPriorityTrayCollection
            Get
                Return myPriorityTrayList
            End Get
            Set(ByVal value As CPriorityTrayCollection)
                myPriorityTrayList = value
            End Set
        End Property

        Public Function Copy() As CAutoTraySelect
            Dim objNew As New CAutoTraySelect

            objNew.Enable = Me.Enable
            objNew.EachTray = Me.EachTray.Copy
            ' The priority list is duplicated through its collection's Copy, and EachTray through
            ' CEachTray.Copy.
            objNew.PriorityTrayList = Me.PriorityTrayList.Copy

            Return objNew
        End Function

        ''' <summary>
        ''' objInfo and this instance's Enable must be non-Nothing. The nested tray objects are
        ''' compared by their own Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAutoTraySelect) As Boolean

            If Not Me.Enable.Equals(objInfo.Enable) Then Return False
            If Not Me.EachTray.Equals(objInfo.EachTray) Then Return False
            If Not Me.PriorityTrayList.Equals(objInfo.PriorityTrayList) Then Return False

            Return True
        End Function
    End Class

End Namespace
