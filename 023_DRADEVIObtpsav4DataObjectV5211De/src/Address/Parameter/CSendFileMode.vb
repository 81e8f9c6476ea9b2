Namespace Address.Parameter

    ''' <summary>
    ''' CSendFileMode
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.Address.Parameter")> Public Class CSendFileMode

#Region "private conts"

#End Region 'private conts
#Region "private member"
        ''' <summary>
        ''' File-send settings for an address entry. The XmlType sets only a namespace, so the XML
        ''' type name stays the class name CSendFileMode. Both fields start as "" and SetDefault
        ''' writes "" again.
        ''' </summary>
        Private myFilename As String = ""
        Private myOutputPageMode As String = ""
#End Region 'private member
#Region "functions of property"
        ''' <summary>
        ''' Filenameプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Filename() As String
            Get
                Return myFilename
            End Get
            Set(ByVal value As String)
                myFilename = value
            End Set
        End Property

        ''' <summary>
        ''' OutputPageModeプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OutputPageMode() As String
            Get
                Return myOutputPageMode
            End Get
            Set(ByVal value As String)
                myOutputPageMode = value
            End Set
        End Property
#End Region 'functions of property
#Region "functions of method"
        ''' <summary>
        ''' new
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSendFileMode
            ' Strings are immutable, so copying the references is enough for an independent copy.
            Dim mySendFileMode As New CSendFileMode()
            With mySendFileMode
                .Filename = Filename
                .OutputPageMode = OutputPageMode
            End With
            Return mySendFileMode
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSendFileMode) As Boolean
            ' This overloads Equals for the typed argument and does not override Object.Equals.
            ' objInfo and this object's two fields must be non-Nothing. A Nothing field on objInfo
            ' simply compares unequal. Comparison is ordinal and case-sensitive.
            With objInfo
                If Filename.Equals(.Filename) = False Then
                    Return False
                End If

                If OutputPageMode.Equals(.OutputPageMode) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
#End Region 'functions of method
        Public Sub SetDefault()
            myFilename = ""
            myOutputPageMode = ""
        End Sub
#Region "private function"
#End Region 'private function
    End Class 'CSendFileMode

End Namespace
