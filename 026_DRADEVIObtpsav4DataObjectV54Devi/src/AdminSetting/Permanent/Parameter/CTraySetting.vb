Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' class CTraySetting
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTraySetting

        Private myTrayID As String
        Private myMediaType As String
        Private mySpecialSize As CSpecialSize

        ''' <summary>
        ''' capsule of Tray ID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrayID() As String
            Get
                Return myTrayID
            End Get
            Set(ByVal value As String)
                myTrayID = value
            End Set
        End Property

        ''' <summary>
        ''' capsule of Media Type
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MediaType() As String
            Get
                Return myMediaType
            End Get
            Set(ByVal value As String)
                myMediaType = value
            End Set
        End Property

        ''' <summary>
        ''' capsule of Special Size
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SpecialSize() As CSpecialSize
            Get
                Return mySpecialSize
            End Get
            Set(ByVal value As CSpecialSize)
                mySpecialSize = value
            End Set
        End Property

        ''' <summary>
        ''' SpecialSize starts as a new instance so that Copy and Equals can call into it without a
        ''' null check.
        ''' </summary>
        Public Sub New()
            myTrayID = ""
            myMediaType = ""
            mySpecialSize = New CSpecialSize()
        End Sub

        Public Function Copy() As CTraySetting
            Dim objNewInstance As New CTraySetting()
            With objNewInstance
                .TrayID = Me.TrayID
                .MediaType = Me.MediaType
                ' Calls CSpecialSize.Copy instead of assigning the reference. SpecialSize must not
                ' be Nothing here.
                .SpecialSize = Me.SpecialSize.Copy()
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' TrayID and MediaType are compared as exact text, and SpecialSize through its own Equals.
        ''' objInfo and SpecialSize must be non-null. This is an overload only, so list lookups
        ''' still match by reference.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTraySetting) As Boolean
            Dim objTarget As CTraySetting = objInfo
            If Not Me.TrayID.Equals(objTarget.TrayID) Then
                Return False
            End If
            If Not Me.MediaType.Equals(objTarget.MediaType) Then
                Return False
            End If
            If Not Me.SpecialSize.Equals(objTarget.SpecialSize) Then
                Return False
            End If
            objTarget = Nothing
            Return True
        End Function

    End Class

End Namespace
