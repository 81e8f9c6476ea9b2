' Holds six reported values for one feed tray, for XML serialization under the PartStatus
' namespace. Five of them are plain strings. PaperSize is a CTrayStatusPaperSize object, so Copy
' and Equals handle it through that type's own Copy and Equals and handle the strings directly.
' Two instances compare equal only when every field matches, and a copy gets its PaperSize from
' CTrayStatusPaperSize.Copy instead of sharing this tray's object.
Namespace AdminInfo.PartStatus

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV512s.Device.AdminInfo.PartStatus")> _
    Public Class CFeedTrayStatus
        Private myType As String = ""
        Private myName As String = ""
        Private myPaperStatus As String = ""
        ''' <summary>
        ''' Created together with the object so that Copy and Equals can call into PaperSize on a
        ''' new instance. Assigning Nothing through the setter makes both of them throw.
        ''' </summary>
        Private myPaperSize As New CTrayStatusPaperSize
        Private myPaperType As String = ""
        Private myRemain As String = ""

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Public Property PaperStatus() As String
            Get
                Return myPaperStatus
            End Get
            Set(ByVal Value As String)
                myPaperStatus = Value
            End Set
        End Property

        Public Property PaperSize() As CTrayStatusPaperSize
            Get
                Return myPaperSize
            End Get
            Set(ByVal Value As CTrayStatusPaperSize)
                myPaperSize = Value
            End Set
        End Property

        Public Property PaperType() As String
            Get
                Return myPaperType
            End Get
            Set(ByVal Value As String)
                myPaperType = Value
            End Set
        End Property

        Public Property Remain() As String
            Get
                Return myRemain
            End Get
            Set(ByVal Value As String)
                myRemain = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CFeedTrayStatus
            Dim objNewInfo As New CFeedTrayStatus
            With objNewInfo
                .Type = Type
                .Name = Name
                .PaperStatus = PaperStatus
                ' The other unqualified names in this block read this object's properties, because
                ' With members need a leading dot. Only PaperSize goes through a Copy call.
                .PaperSize = PaperSize.Copy
                .PaperType = PaperType
                .Remain = Remain
            End With
            Return objNewInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CFeedTrayStatus) As Boolean

            ' Fields compare in declaration order, and the first mismatch returns False. Strings
            ' compare ordinally and case-sensitively, and a Nothing argument throws when its Type
            ' is read.
            With objInfo

                'Type
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If

                'Name
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If

                'PaperStatus
                If Me.PaperStatus.Equals(.PaperStatus) = False Then
                    Return False
                End If

                'PaperSize
                If Me.PaperSize.Equals(.PaperSize) = False Then
                    Return False
                End If

                'PaperType
                If Me.PaperType.Equals(.PaperType) = False Then
                    Return False
                End If

                'Remain
                If Me.Remain.Equals(.Remain) = False Then
                    Return False
                End If

            End With

            Return True

        End Function
    End Class

End Namespace
