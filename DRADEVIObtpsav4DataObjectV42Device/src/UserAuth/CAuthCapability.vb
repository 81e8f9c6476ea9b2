Namespace UserAuth
''' <summary>
''' CAuthCapability Class ()<br/>
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.UserAuth")> _
Public Class CAuthCapability


    ''' <summary>Maximum number of the authentication user</summary>
    Public Property MaxEntry() As String
        Get
            Return Me.myMaxEntry
        End Get
        Set(ByVal value As String)

            ' Held as text and not checked here; any string, numeric or not, is stored.
            Me.myMaxEntry = value
        End Set
    End Property


#Region " Constructor "
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks>
    ''' Initialization of constructor.
    ''' </remarks>
    Public Sub New()
        ' The default is the text "0", not an empty string, so Equals works on a fresh object.
        MaxEntry = "0"
    End Sub
#End Region

    ''' <summary>　new instance and copy of datas</summary>
    ''' <returns>copied class</returns>
    Public Function Copy() As CAuthCapability
        Dim objNew As New CAuthCapability()
        With objNew
            .MaxEntry = Me.MaxEntry
        End With
        Return objNew
    End Function

    ''' <summary>
    '''　objInfo を判別する事により比較の一致を判別します。<br/>
    '''　判別に使用する項目：<br/>
    '''　・<br/>
    ''' </summary>
    ''' <param name="objInfo">比較されるオブジェクト</param>
    ''' <returns>
    ''' True  : 一致<br/>
    ''' False : 不一致
    ''' </returns>
    Public Overloads Function Equals(ByVal objInfo As CAuthCapability) As Boolean
        ' Compared as text, so "0" and "00" are unequal even though they read as the same count.
        ' objInfo must not be Nothing.
        With objInfo

            If Me.MaxEntry.Equals(.MaxEntry) = False Then
                Return False
            End If
        End With
        Return True
    End Function


    Private myMaxEntry As String


End Class
End Namespace
