' Holds six string settings for one entry: phone, F-code sub-address and password, SEP, maximum
' transmit speed and an international flag. Defaults come from SetDefault at construction; Equals
' and both copy methods cover all six fields, and InternationalEnabled gives a Boolean view of the
' "Yes"/"No" International string.
Namespace ABU.Data.Info.Parameter
#Region "[ CG3 ] ---------------------"
    Public Class CG3
        Public Phone As String
        Public FCodeSubAddress As String
        Public FCodePassWord As String
        Public SEP As String
        Public MaxTXSpreed As String
        Public International As String

        Sub New()
            SetDefault()
        End Sub

        ''' <summary>
        ''' International defaults to "No", which InternationalEnabled reads as False; MaxTXSpreed
        ''' defaults to "33.6Kbps".
        ''' </summary>
        Public Sub SetDefault()
            Me.Phone = ""
            Me.FCodeSubAddress = ""
            Me.FCodePassWord = ""
            Me.SEP = ""
            Me.MaxTXSpreed = "33.6Kbps"
            Me.International = "No"
        End Sub

        Public Function Equals(ByVal oG3 As CG3) As Boolean
            With oG3
                If Me.Phone <> .Phone Then
                    Return False
                End If
                If Me.FCodeSubAddress <> .FCodeSubAddress Then
                    Return False
                End If
                If Me.FCodePassWord <> .FCodePassWord Then
                    Return False
                End If
                If Me.SEP <> .SEP Then
                    Return False
                End If
                If Me.MaxTXSpreed <> .MaxTXSpreed Then
                    Return False
                End If
                If Me.International <> .International Then
                    Return False
                End If

            End With

            Return True
        End Function

        Public Function Copy() As CG3
            Dim oChildInfo As New CG3

            With oChildInfo
                .Phone = Me.Phone
                .FCodeSubAddress = Me.FCodeSubAddress
                .FCodePassWord = Me.FCodePassWord
                .SEP = Me.SEP
                .MaxTXSpreed = Me.MaxTXSpreed
                .International = Me.International
            End With

            Return oChildInfo
        End Function

        Public Function CopyToObject(ByRef oG3 As CG3) As CG3
            With oG3
                .Phone = Me.Phone
                .FCodeSubAddress = Me.FCodeSubAddress
                .FCodePassWord = Me.FCodePassWord
                .SEP = Me.SEP
                .MaxTXSpreed = Me.MaxTXSpreed
                .International = Me.International

            End With

            Return oG3

        End Function

        Public Property InternationalEnabled() As Boolean
            Get
                ' Only "Yes" reads as True; "No", an empty string, Nothing and every other value
                ' read as False, so an unrecognised stored value cannot be told apart from "No"
                ' through this property.
                Select Case Me.International
                    Case "Yes"
                        Return True
                    Case "No"
                        Return False
                    Case Else
                        Return False
                End Select
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the two canonical strings: False stores "No" and True
                ' stores "Yes", so after any assignment the field holds one of them and the getter
                ' round-trips.
                If value = False Then
                    Me.International = "No"
                ElseIf value = True Then
                    Me.International = "Yes"
                End If
            End Set
        End Property
    End Class
#End Region
End Namespace
