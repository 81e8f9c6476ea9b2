' Wraps a Parameter.CHeaderFooterStampList created with each instance; Copy and Equals hand the
' work to that list.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    Public Class CHeaderFooterInf
        ''' <summary>
        ''' Created up front so HeaderFooterStampList is not Nothing on a new instance, which Copy
        ''' and Equals both depend on.
        ''' </summary>
        Private myHeaderFooterStampList As Parameter.CHeaderFooterStampList = New Parameter.CHeaderFooterStampList()
        Public Property HeaderFooterStampList() As Parameter.CHeaderFooterStampList
            Get
                Return myHeaderFooterStampList
            End Get
            Set(ByVal Value As Parameter.CHeaderFooterStampList)
                myHeaderFooterStampList = Value
            End Set
        End Property


        Public Sub New()

        End Sub
        Public Function Copy() As CHeaderFooterInf
            Dim getCls As New CHeaderFooterInf

            With getCls
                ' Replaces the new instance's default list with the result of the list's own Copy.
                .HeaderFooterStampList = Me.HeaderFooterStampList.Copy
            End With

            Return getCls

        End Function
        Public Overloads Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean

            With objInfo
                ' Returns the list's verdict unchanged; a Nothing objInfo raises
                ' NullReferenceException.
                If Me.HeaderFooterStampList.Equals(.HeaderFooterStampList) = False Then
                    Return False
                End If


                Return True
            End With

        End Function
    End Class

End Namespace
