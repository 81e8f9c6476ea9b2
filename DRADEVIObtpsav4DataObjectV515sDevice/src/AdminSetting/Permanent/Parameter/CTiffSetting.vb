Imports System

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Scan to TIFF
    ''' </summary>
    ''' <remarks>XML Serializable</remarks>
    Public Class CTiffSetting

        ''' <summary>
        ''' Both values are free text with no validation and default to empty strings. Neither may
        ''' be set to Nothing, because Equals calls String.Equals on them.
        ''' </summary>
        Private myAutoPaperSelect As String = ""
        ''' <summary>Auto Paper Select</summary>
        ''' <value>String - Auto Paper Select</value>
        ''' <returns>String - Auto Paper Select</returns>
        Public Property AutoPaperSelect() As String
            Get
                Return myAutoPaperSelect
            End Get
            Set(ByVal Value As String)
                myAutoPaperSelect = Value
            End Set
        End Property

        Private myImagePosition As String = ""
        ''' <summary>Image Position</summary>
        ''' <value>String - Image Position</value>
        ''' <returns>String - Image Position</returns>
        Public Property ImagePosition() As String
            Get
                Return myImagePosition
            End Get
            Set(ByVal Value As String)
                myImagePosition = Value
            End Set
        End Property

        ''' <summary>
        ''' Copy - Create a Copy of This Instance
        ''' </summary>
        ''' <returns>Copy of This Instance</returns>
        Public Function Copy() As CTiffSetting
            Dim Ret As New CTiffSetting
            With Ret
                .AutoPaperSelect = AutoPaperSelect
                .ImagePosition = ImagePosition
            End With
            Return Ret
        End Function

        ''' <summary>
        ''' Equals - Comparison between Two Instance 
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTiffSetting) As Boolean
            ' Ordinal, case-sensitive comparison. objInfo must not be Nothing.
            With objInfo
                If Not AutoPaperSelect.Equals(.AutoPaperSelect) Then
                Return False
                End If
                If Not ImagePosition.Equals(.ImagePosition) Then
                Return False
                End If
            End With
            Return True
        End Function

    End Class


End Namespace
