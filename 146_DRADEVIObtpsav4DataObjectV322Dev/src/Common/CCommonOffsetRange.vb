Namespace Common
#Region "CCommonOffsetRange"
    ''' <summary>
    ''' Start and Length are strings, so no numeric check is made. A negative or non-numeric value
    ''' is stored and compared as given, and "05" differs from "5".
    ''' </summary>
    Public Class CCommonOffsetRange

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Empty strings let Equals run on a new range without a null check.
            myStart = ""
            myLength = ""
        End Sub

#End Region

#Region "Property"

        ''' <summary>Start</summary>
        Private myStart As String
        Public Property Start() As String
            Get
                Return myStart
            End Get
            Set(ByVal value As String)
                myStart = value
            End Set
        End Property


        ''' <summary>Length</summary>
        Private myLength As String
        Public Property Length() As String
            Get
                Return myLength
            End Get
            Set(ByVal value As String)
                myLength = value
            End Set
        End Property

#End Region

#Region "Function"

        ''' <summary>
        ''' Copies core data.
        ''' </summary>
        ''' <returns>Copy CCommonOffsetRange</returns>
        Function Copy() As CCommonOffsetRange
            ' Copying the two string references gives an independent range.
            Dim ret As New CCommonOffsetRange
            With ret
                .Start = Me.Start
                .Length = Me.Length
            End With

            Return ret
        End Function

        ''' <summary>
        ''' Determines whether the specified object is equal to the current object.
        ''' </summary>
        ''' <param name="objInfo">The object to compare with the current object. </param>
        ''' <returns>true if the specified object is equal to the current object; otherwise, false.</returns>
        ''' <remarks>Gets a value indicating whether the current CCommonOffsetRange is the same as the specified CCommonOffsetRange.</remarks>
        Overloads Function Equals(ByVal objInfo As CCommonOffsetRange) As Boolean
            ' Start and Length must match exactly as strings; objInfo must not be Nothing.
            With objInfo
                'Start
                If Start.Equals(.Start) = False Then
                    Return False
                End If

                'Length
                If Length.Equals(.Length) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class

#End Region

End Namespace
