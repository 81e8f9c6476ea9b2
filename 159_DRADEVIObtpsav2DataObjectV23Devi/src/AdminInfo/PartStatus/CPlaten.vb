' Records whether the platen holds paper and whether its cover is open, both as strings for XML
' serialization. Copy produces a new instance with the same two strings, and Equals compares
' PaperExist and then Open.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' Part Status of Platen Information class
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminInfo.PartStatus")>
    Public Class CPlaten

        ''' <summary>
        ''' Both fields start as "", so Copy and Equals work on a platen that was never filled in.
        ''' </summary>
        Private myPaperExist As String = ""
        Private myOpen As String = ""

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
        ''' Get/Set open/close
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
        Public Function Copy() As CPlaten

            ' Only strings are copied, so the new platen cannot be affected by later changes to
            ' the source.
            Dim objInfo As New CPlaten
            Dim objTarget = objInfo

            objTarget.PaperExist = Me.PaperExist
            objTarget.Open = Me.Open

            Copy = objInfo

        End Function

        '
        ' Operator
        '
        Public Overloads Function Equals(ByVal objInfo As CPlaten) As Boolean

            Dim objOther As CPlaten

            objOther = objInfo


            ' The argument must not be Nothing; a PaperExist of "True" against "False" ends the
            ' comparison before Open is read.
            If Not (Me.PaperExist.Equals(objOther.PaperExist)) Then
                Equals = False
            ElseIf Not (Me.Open.Equals(objOther.Open)) Then
                Equals = False
            Else
                Equals = True
            End If

        End Function

    End Class

End Namespace
