' Describes one paper feed tray for XML serialization: five strings (type, name, paper status,
' paper type and remaining amount) plus a nested paper-size object. Copy builds a new instance,
' assigning the strings and cloning the paper size through its own Copy. Equals compares all six
' properties in declaration order and ends at the first that differs. Every field is initialized,
' so a freshly created tray can be copied or compared at once.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' Feed tray status information class
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminInfo.PartStatus")>
    Public Class CFeedTrayStatus

        Private myType As String = ""
        Private myName As String = ""
        Private myPaperStatus As String = ""
        ''' <summary>
        ''' This is the only member that is not a string; Copy clones it, and Equals defers to
        ''' CTrayStatusPaperSize's own Equals, so how two sizes match is decided there.
        ''' </summary>
        Private myPaperSize As New CTrayStatusPaperSize
        ''' <summary>
        ''' The setter stores text of any length; nothing in this class shortens or checks it.
        ''' </summary>
        Private myPaperType As String = ""
        ''' <summary>
        ''' Remain is stored as text, so Equals treats "50" and "050" as different.
        ''' </summary>
        Private myRemain As String = ""

        ''' <summary>
        ''' Get/Set type of feeder
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set name of feeder
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set paper status (Normal/Operating/Clogged/Cover Open/Not Processing)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PaperStatus() As String
            Get
                Return Me.myPaperStatus
            End Get
            Set(ByVal value As String)
                Me.myPaperStatus = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set Paper size
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PaperSize() As CTrayStatusPaperSize
            Get
                Return Me.myPaperSize
            End Get
            Set(ByVal value As CTrayStatusPaperSize)
                Me.myPaperSize = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set paper type (up to 12characters)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PaperType() As String
            Get
                Return Me.myPaperType
            End Get
            Set(ByVal value As String)
                Me.myPaperType = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set Number
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Remain() As String
            Get
                Return Me.myRemain
            End Get
            Set(ByVal value As String)
                Me.myRemain = value
            End Set
        End Property


        '
        ' Construcor
        '
        Public Sub New()

        End Sub


        ''
        '' Operator
        ''
        Public Function Copy() As CFeedTrayStatus

            ' The new tray's defaults, including its fresh paper size, are all overwritten below.
            Dim objInfo As New CFeedTrayStatus
            Dim objTarget = objInfo

            objTarget.Type = Me.Type
            objTarget.Name = Me.Name
            objTarget.PaperStatus = Me.PaperStatus
            ' Cloning the paper size keeps the copy from sharing the same CTrayStatusPaperSize
            ' instance with the source, so any later change made through one object's PaperSize
            ' does not reach the other.
            objTarget.PaperSize = Me.PaperSize.Copy()
            objTarget.PaperType = Me.PaperType
            objTarget.Remain = Me.Remain

            Copy = objInfo

        End Function

        '
        ' Operator
        '
        Public Overloads Function Equals(ByVal objInfo As CFeedTrayStatus) As Boolean

            Dim objOther As CFeedTrayStatus

            objOther = objInfo

            ' The argument must not be Nothing. Checks run Type, Name, PaperStatus, PaperSize,
            ' PaperType, then Remain; the string checks are ordinal, so "Normal" and "normal"
            ' differ.
            If Not (Me.Type.Equals(objOther.Type)) Then
                Equals = False
            ElseIf Not (Me.Name.Equals(objOther.Name)) Then
                Equals = False
            ElseIf Not (Me.PaperStatus.Equals(objOther.PaperStatus)) Then
                Equals = False
            ElseIf Not (Me.PaperSize.Equals(objOther.PaperSize)) Then
                Equals = False
            ElseIf Not (Me.PaperType.Equals(objOther.PaperType)) Then
                Equals = False
            ElseIf Not (Me.Remain.Equals(objOther.Remain)) Then
                Equals = False
            Else
                ' Reached only when all six properties matched.
                Equals = True
            End If

        End Function

    End Class

End Namespace
