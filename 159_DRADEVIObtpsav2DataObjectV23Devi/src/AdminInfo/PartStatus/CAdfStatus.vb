' Records the state of one document feeder for XML serialization as three strings: its type,
' whether paper is present, and whether its cover is open. Copy creates a new instance carrying
' the same three strings. Equals compares Type, then PaperExist, then Open, stopping at the first
' difference.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' Part Status of Feeders Information class
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminInfo.PartStatus")>
    Public Class CAdfStatus

        Private myType As String = ""
        ''' <summary>
        ''' PaperExist and Open are strings, not Booleans, so they hold whatever text is stored, and
        ''' Equals compares that text exactly.
        ''' </summary>
        Private myPaperExist As String = ""
        Private myOpen As String = ""

        ''' <summary>
        ''' Get/Set Type of Feeder(ADF,ADF(DP))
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
        ''' Get/Set Paper exist/no exist
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PaperExist() As String
            Get
                Return Me.myPaperExist
            End Get
            Set(ByVal value As String)
                Me.myPaperExist = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set open status(Status of feeder cover)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Open() As String
            Get
                Return Me.myOpen
            End Get
            Set(ByVal value As String)
                Me.myOpen = value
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
        Public Function Copy() As CAdfStatus

            Dim objInfo As New CAdfStatus
            Dim objTarget = objInfo

            ' All three members are immutable strings, so the copy shares no changeable state with
            ' the source.
            objTarget.Type = Me.Type
            objTarget.PaperExist = Me.PaperExist
            objTarget.Open = Me.Open

            Copy = objInfo

        End Function

        '
        ' Operator
        '
        Public Overloads Function Equals(ByVal objInfo As CAdfStatus) As Boolean

            Dim objOther As CAdfStatus

            objOther = objInfo


            ' The argument must not be Nothing. If Type matches but PaperExist differs, for
            ' example "True" against "False", Open is never compared and the result is False.
            If Not (Me.Type.Equals(objOther.Type)) Then
                Equals = False
            ElseIf Not (Me.PaperExist.Equals(objOther.PaperExist)) Then
                Equals = False
            ElseIf Not (Me.Open.Equals(objOther.Open)) Then
                Equals = False
            Else
                Equals = True
            End If

        End Function

    End Class
End Namespace
