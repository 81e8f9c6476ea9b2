' Holds one box entry as three string fields and supports comparing two entries field by field and
' copying one entry into a new or an existing instance.
Namespace ABU.Data.Info.Parameter
#Region "[ CBox ] ---------------------"
    Public Class CBox
        Public BoxID As String
        Public BoxName As String
        Public BoxNumber As String

        ''' <summary>
        ''' Starts every field as an empty string, so Equals and the copy methods never see Nothing
        ''' on a fresh instance.
        ''' </summary>
        Sub New()
            Me.BoxNumber = ""
            Me.BoxID = ""
            Me.BoxName = ""
            Me.BoxNumber = ""
        End Sub

        ''' <summary>
        ''' Stops at the first differing field; VB string &lt;&gt; treats Nothing and "" as equal,
        ''' and a Nothing argument throws NullReferenceException inside the With block.
        ''' </summary>
        Public Function Equals(ByVal oBox As CBox) As Boolean
            With oBox
                If Me.BoxID <> .BoxID Then
                    Return False
                End If

                If Me.BoxName <> .BoxName Then
                    Return False
                End If

                If Me.BoxNumber <> .BoxNumber Then
                    Return False
                End If
            End With

            Return True
        End Function

        '----------------------------------------
        ' DeepCopy
        '----------------------------------------
        Public Function Copy() As CBox
            ' Builds a fresh instance and fills it through CopyToObject, so both copy routes stay
            ' in step when a field is added.
            Dim oChildInfo As New CBox
            Me.CopyToObject(oChildInfo)

            Return oChildInfo
        End Function

        '----------------------------------------
        ' DeepCopy to Object
        '----------------------------------------
        Public Function CopyToObject(ByRef oBox As CBox) As CBox
            With oBox
                .BoxID = Me.BoxID
                .BoxName = Me.BoxName
                .BoxNumber = Me.BoxNumber
            End With

            Return oBox
        End Function

    End Class
#End Region
End Namespace
