' Holds a WSDL enable string and a major/minor version object, serializable to XML. The
' constructor starts Enable as an empty string and the version as a new CWsdlVersion. Copy
' duplicates the version through its own Copy, and Equals compares Enable first and then the
' version.
Namespace Version
    ''' <summary>
    ''' [Class] WSDL
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV31.Device.Version")> Public Class CWsdl
        ''' <summary>
        ''' Unlike the On/Off flags in the other classes here, this one has no Boolean view; it is
        ''' stored and compared as plain text.
        ''' </summary>
        Private myEnable As String
        Private myVersion As CWsdlVersion

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Version() As CWsdlVersion
            Get
                Return myVersion
            End Get
            Set(ByVal Value As CWsdlVersion)
                myVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' インスタンスを初期化する。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myEnable = ""
            myVersion = New CWsdlVersion

        End Sub

        ''' <summary>
        ''' データのコピーを生成する。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWsdl
            Dim objNew As New CWsdl
            With objNew
                .Enable = Me.Enable
                ' The version object is copied rather than shared, so changing the copy's Major or
                ' Minor leaves this object unchanged.
                .Version = Me.Version.Copy
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' 指定されたインスタンスとの等価性を比較する。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWsdl) As Boolean
            Dim objThat As CWsdl = objInfo

            ' Ordinal, case-sensitive string comparison; objInfo and both of its fields need to be
            ' non-Nothing.
            If Me.Enable.Equals(objThat.Enable) = False Then Return False
            If Me.Version.Equals(objThat.Version) = False Then Return False

            Return True

        End Function

    End Class
End Namespace
