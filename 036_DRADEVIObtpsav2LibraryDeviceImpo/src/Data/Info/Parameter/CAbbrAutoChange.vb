' Holds five Boolean switches for abbreviated-entry auto-change and can duplicate them with Copy.
Imports System.Windows.Forms

Namespace Data.Info.Parameter

    Public Class CAbbrAutoChange

        Public Property NameMaxLength As Boolean

        Public Property EmailExtraction As Boolean

        Public Property FaxCut As Boolean

        Public Property Option1 As Boolean

        Public Property Option2 As Boolean

        Friend Function Copy() As CAbbrAutoChange

            ' Copy fills a new instance field by field, and every property is a Boolean value, so
            ' the result shares no state with the source.
            Dim instance As New CAbbrAutoChange

            With instance
                .NameMaxLength = NameMaxLength
                .EmailExtraction = EmailExtraction
                .FaxCut = FaxCut
                .Option1 = Option1
                .Option2 = Option2
            End With

            Return instance

        End Function

    End Class

End Namespace
