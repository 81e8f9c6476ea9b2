' Holds four text values for one old device: name, name detail, object ID and resource. Every
' field starts as an empty string, and the properties read and write the fields without checks.
' Copy builds a new instance with the same four values, and Equals compares them one by one.
' COldDeviceCollection relies on both for its own Copy and Equals.
Namespace OldDevice.Info
Public Class COldDeviceInfo
    Private myDeviceName As String
    Private myDeviceNameDetail As String
    Private myObjectID As String
    Private myResource As String

    ''' <summary>
    ''' Starting with empty strings lets Equals call String.Equals on each field without a Nothing
    ''' check, as long as no setter has stored Nothing.
    ''' </summary>
    Public Sub New()
        myDeviceName = ""
        myDeviceNameDetail = ""
        myObjectID = ""
        myResource = ""

    End Sub

    Public Property DeviceName() As String
        Get
            Return myDeviceName
        End Get
        Set(ByVal Value As String)
            myDeviceName = Value
        End Set
    End Property

    Public Property DeviceNameDetail() As String
        Get
            Return myDeviceNameDetail
        End Get
        Set(ByVal Value As String)
            myDeviceNameDetail = Value
        End Set
    End Property

    Public Property ObjectID() As String
        Get
            Return myObjectID
        End Get
        Set(ByVal Value As String)
            myObjectID = Value
        End Set
    End Property


    Public Property Resource() As String
        Get
            Return myResource
        End Get
        Set(ByVal Value As String)
            myResource = Value
        End Set
    End Property


    '-----------------------------------------------------------------------
    ' Copy
    ' インスタンスの複製を作成
    '
    ' 戻り値：複製されたインスタンス
    '-----------------------------------------------------------------------
    Public Function Copy() As COldDeviceInfo
        Dim objNewInfo As COldDeviceInfo = New COldDeviceInfo

        ' All four properties are carried over, so the copy is Equal to the source; any new field
        ' must be handled both here and in Equals for that to hold.
        With objNewInfo
            .DeviceName = Me.DeviceName
            .DeviceNameDetail = Me.DeviceNameDetail
            .ObjectID = Me.ObjectID

            .Resource = Me.Resource

        End With

        Copy = objNewInfo
    End Function

    '-----------------------------------------------------------------------
    ' Equals
    ' すべてのプロパティが等しいか
    '
    ' 引数：objInfo：比較対象
    ' 戻り値：True - 等しい
    '         False - 等しくない
    '-----------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As COldDeviceInfo) As Boolean
        ' objInfo must not be Nothing, since its properties are read directly. String.Equals is
        ' ordinal and case-sensitive, so "ABC" and "abc" differ.
        With objInfo
            If Me.DeviceName.Equals(.DeviceName) = False Then
                Equals = False
                Exit Function
            End If

            If Me.DeviceNameDetail.Equals(.DeviceNameDetail) = False Then
                Equals = False
                Exit Function
            End If

            If Me.ObjectID.Equals(.ObjectID) = False Then
                Equals = False
                Exit Function
            End If


            If Me.Resource.Equals(.Resource) = False Then
                Equals = False
                Exit Function
            End If


        End With

        ' Reached only when all four fields matched.
        Equals = True

    End Function
End Class
End Namespace
