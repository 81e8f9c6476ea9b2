''' <summary>
''' データが存在しない
''' </summary>
''' <remarks></remarks>
Public Class NoDataException
    Inherits ApplicationException

    ''' <summary>
    ''' Thrown when no user in a file is known to the device with a matching card type.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
End Class
