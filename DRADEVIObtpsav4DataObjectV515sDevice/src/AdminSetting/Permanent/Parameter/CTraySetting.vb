Imports System
Imports System.Collections

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Traey Setting Values
    ''' </summary>
    ''' <remarks>XML Serializable</remarks>
    Public Class CTraySetting
        ''' <summary>
        ''' TrayID and MediaType must not be Nothing, because Equals calls String.Equals on them.
        ''' </summary>
        Private myTrayID As String = ""
        ''' <summary>Tray ID</summary>
        ''' <remarks>Set Tray ID</remarks>
        Public Property TrayID() As String
            Get
                Return myTrayID
            End Get
            Set(ByVal Value As String)
                myTrayID = Value
            End Set
        End Property
        Private myMediaType As String = ""
        ''' <summary>Media Type</summary>
        ''' <remarks>Set Media Type </remarks>
        Public Property MediaType() As String
            Get
                Return myMediaType
            End Get
            Set(ByVal Value As String)
                myMediaType = Value
            End Set
        End Property
        ''' <summary>
        ''' Copy and Equals call through this property, so assigning Nothing makes them throw
        ''' NullReferenceException.
        ''' </summary>
        Private mySpecialSize As New CSpecialSize
        ''' <summary>
        ''' SpecialSize
        ''' </summary>
        ''' <value>Class CSpecialSize</value>
        ''' <returns>Class CSpecialSize</returns>
        Public Property SpecialSize() As CSpecialSize
            Get
                Return mySpecialSize
            End Get
            Set(ByVal Value As CSpecialSize)
                mySpecialSize = Value
            End Set
        End Property

        ''' <summary>
        ''' Copy - Create a Copy of This Instance
        ''' </summary>
        ''' <returns>Copy of This Instance</returns>
        Public Function Copy() As CTraySetting
            Dim Ret As New CTraySetting
            With Ret
                .TrayID = TrayID
                .MediaType = MediaType
                ' Uses CSpecialSize.Copy rather than sharing the same reference between the two
                ' trays.
                .SpecialSize = SpecialSize.Copy
            End With
            Return Ret
        End Function

        ''' <summary>
        ''' Equals - Comparison between Two Instance 
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTraySetting) As Boolean
            ' Compares TrayID, MediaType and then SpecialSize, stopping at the first difference.
            ' String comparison is ordinal and case-sensitive, and objInfo must not be Nothing.
            With objInfo
                If Not TrayID.Equals(.TrayID) Then
                    Return False
                End If
                If Not MediaType.Equals(.MediaType) Then
                    Return False
                End If
                If Not SpecialSize.Equals(.SpecialSize) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
