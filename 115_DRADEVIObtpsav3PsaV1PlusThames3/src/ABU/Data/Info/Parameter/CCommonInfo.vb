' Holds a set of common descriptive string fields for one entry, each starting as an empty string,
' and offers a field-by-field equality check plus two copy routes, one into a new instance and one
' into an existing one. Copy and CopyToObject each list all nine fields inline rather than sharing
' code, so a field added to the class has to be added to both, and to Equals if it should count
' toward equality.
Namespace ABU.Data.Info.Parameter
#Region "[ CCommonInfo ] ---------------------"
    Public Class CCommonInfo
        Public OneTouchNo As String = ""
        Public IndexName As String = ""
        Public IndexNo As String = ""
        Public OneTouchType As String = ""
        Public MainSub As String = ""
        Public ComMode As String = ""
        Public TanName As String = ""
        Public ProName As String = ""
        Public SubName As String = ""

        '----------------------------------------
        ' Equals
        '----------------------------------------
        Public Function Equals(ByVal oInfo As CCommonInfo) As Boolean
            ' Only seven of the nine fields are compared: IndexName and IndexNo are never checked,
            ' so two entries that differ only there return True. Comparison stops at the first
            ' mismatch, and a Nothing argument throws NullReferenceException.
            With oInfo

                '絞り込み
                If Me.OneTouchNo <> .OneTouchNo Then
                    Return False
                End If

                If Me.OneTouchType <> .OneTouchType Then
                    Return False
                End If

                If Me.MainSub <> .MainSub Then
                    Return False
                End If
                If Me.ComMode <> .ComMode Then
                    Return False
                End If

                If Me.TanName <> .TanName Then
                    Return False
                End If
                If Me.ProName <> .ProName Then
                    Return False
                End If
                If Me.SubName <> .SubName Then
                    Return False
                End If

            End With

            Return True
        End Function

        '----------------------------------------
        ' DeepCopy
        '----------------------------------------
        Public Function Copy() As CCommonInfo
            Dim oChildInfo As New CCommonInfo

            With oChildInfo
                .OneTouchNo = Me.OneTouchNo
                .IndexName = Me.IndexName
                .IndexNo = Me.IndexNo
                .OneTouchType = Me.OneTouchType
                .MainSub = Me.MainSub
                .ComMode = Me.ComMode
                .TanName = Me.TanName
                .ProName = Me.ProName
                .SubName = Me.SubName

            End With

            Return oChildInfo
        End Function

        '----------------------------------------
        ' DeepCopy to Object
        '----------------------------------------
        Public Function CopyToObject(ByRef oInfo As CCommonInfo) As CCommonInfo
            ' Overwrites every field of the caller's instance and returns that same instance; the
            ' ByRef parameter is never reassigned, so the caller's variable keeps pointing at the
            ' object it passed, which must not be Nothing.
            With oInfo
                .OneTouchNo = Me.OneTouchNo
                .IndexName = Me.IndexName
                .IndexNo = Me.IndexNo
                .OneTouchType = Me.OneTouchType
                .MainSub = Me.MainSub
                .ComMode = Me.ComMode
                .TanName = Me.TanName
                .ProName = Me.ProName
                .SubName = Me.SubName

            End With

            Return oInfo
        End Function

    End Class
#End Region
End Namespace
