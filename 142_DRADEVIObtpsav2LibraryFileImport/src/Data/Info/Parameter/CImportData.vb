' Holds one import file's name, full text, split lines and target CDevice as plain properties that
' store whatever they are given. Copy, visible only inside this assembly, gives a second holder of
' the same values.
Namespace Data.Info.Parameter
    Public Class CImportData
        Public Property FileName() As String
            Get
                Return myFileName
            End Get
            Set(ByVal value As String)
                myFileName = value
            End Set
        End Property
        Public Property FileData() As String
            Get
                Return myFileData
            End Get
            Set(ByVal value As String)
                myFileData = value
            End Set
        End Property
        Public Property FileLineData() As String()
            Get
                Return myFileLineData
            End Get
            Set(ByVal value As String())
                myFileLineData = value
            End Set
        End Property
        Public Property Device() As DataObject.CDevice
            Get
                Return myDevice
            End Get
            Set(ByVal value As DataObject.CDevice)
                myDevice = value
            End Set
        End Property

        ''' <summary>
        ''' The FileLineData array and Device are shared with the source. Changing an element of
        ''' the copy's line array changes the original's array as well.
        ''' </summary>
        Friend Function Copy() As Data.Info.Parameter.CImportData
            Dim objInfo As New Data.Info.Parameter.CImportData
            With objInfo
                ' Strings are immutable, so sharing FileName and FileData between the copy and the
                ' source cannot let one change the other.
                .FileName = Me.FileName
                .FileData = Me.FileData
                .FileLineData = Me.FileLineData
                .Device = Me.Device
            End With

            Return objInfo
        End Function



        Private myFileName As String
        Private myFileData As String
        Private myFileLineData As String()
        ''' <summary>
        ''' Unlike in CFileData, Device has no initializer here, so it stays Nothing until a caller
        ''' sets it.
        ''' </summary>
        Private myDevice As DataObject.CDevice

    End Class
End Namespace
