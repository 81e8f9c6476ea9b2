' Records which of four resolutions are available, each as a "True" or "False" string. The string
' properties carry the data through Copy, Equals and XML serialization. Four Boolean properties
' marked XmlIgnore read and write the same fields, converting with CBool and CStr. For example,
' setting IsResol400_400 to True stores "True", which Resol400_400 then returns and the serializer
' writes.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    Public Class CResolutionCapability
        ''' <summary>
        ''' By default the two 200 resolutions start as "True" and the 400 and 600 resolutions start
        ''' as "False".
        ''' </summary>
        Private myResol200_100 As String = "True"
        ' 200×100
        Private myResol200_200 As String = "True"
        ' 200×200
        Private myResol400_400 As String = "False"
        ' 400×400
        Private myResol600_600 As String = "False"
        ' 600×600

        '----------------------------------------------------------
        Public Property Resol200_100() As String
            Get
                Return (Me.myResol200_100)
            End Get
            Set(ByVal Value As String)
                Me.myResol200_100 = Value
            End Set
        End Property

        Public Property Resol200_200() As String
            Get
                Return (Me.myResol200_200)
            End Get
            Set(ByVal Value As String)
                Me.myResol200_200 = Value
            End Set
        End Property

        Public Property Resol400_400() As String
            Get
                Return (Me.myResol400_400)
            End Get
            Set(ByVal Value As String)
                Me.myResol400_400 = Value
            End Set
        End Property

        Public Property Resol600_600() As String
            Get
                Return (Me.myResol600_600)
            End Get
            Set(ByVal Value As String)
                Me.myResol600_600 = Value
            End Set
        End Property


        ''' <summary>
        ''' Copies the string forms only. The Boolean properties need no copying because they read
        ''' the same fields.
        ''' </summary>
        Public Function Copy() As CResolutionCapability
            Dim objNew As New CResolutionCapability     ' Create Instance

            With objNew
                ' Corresponding Detail Class definition( except U/L class ) copy  

                ' Me Class members copy
                .Resol200_100 = Me.Resol200_100
                .Resol200_200 = Me.Resol200_200
                .Resol400_400 = Me.Resol400_400
                .Resol600_600 = Me.Resol600_600
            End With

            Return (objNew)
            ' Return new object
        End Function

        ''' <summary>
        ''' Compares the string forms, so "True" and "true" are unequal here even though both read
        ''' True through the Boolean properties. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CResolutionCapability) As Boolean
            With objInfo
                If (Me.Resol200_100.Equals(.Resol200_100) = False) Then Return (False)
                If (Me.Resol200_200.Equals(.Resol200_200) = False) Then Return (False)
                If (Me.Resol400_400.Equals(.Resol400_400) = False) Then Return (False)
                If (Me.Resol600_600.Equals(.Resol600_600) = False) Then Return (False)
            End With

            ' All same is True...
            Return (True)
        End Function

        ''' <summary>
        ''' XmlIgnore keeps the Boolean view out of serialization, so each value is written once,
        ''' through its string property.
        ''' </summary>
        <XmlIgnore()> Public Property IsResol200_100() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case and numeric text such as "1"
                ' or "0". An empty or other string throws InvalidCastException.
                Return CBool(myResol200_100)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(True) gives "True" and CStr(False) gives "False", the same spelling as the
                ' defaults, so a value written here compares equal to a default of the same truth.
                myResol200_100 = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> Public Property IsResol200_200() As Boolean
            Get
                Return CBool(myResol200_200)
            End Get
            Set(ByVal Value As Boolean)
                myResol200_200 = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> Public Property IsResol400_400() As Boolean
            Get
                Return CBool(myResol400_400)
            End Get
            Set(ByVal Value As Boolean)
                myResol400_400 = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> Public Property IsResol600_600() As Boolean
            Get
                Return CBool(myResol600_600)
            End Get
            Set(ByVal Value As Boolean)
                myResol600_600 = CStr(Value)
            End Set
        End Property

    End Class
End Namespace
