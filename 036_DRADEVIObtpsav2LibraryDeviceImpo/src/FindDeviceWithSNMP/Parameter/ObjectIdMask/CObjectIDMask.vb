' Reads and writes the ObjectID mask list, converting between a five-column string array and a
' CObjectIdMaskCollection. FileToArray loads the file and flattens it, ArrayToData rebuilds a
' collection from such an array, and WriteFile stores a collection. Loading and saving both go
' through AES helpers with the same constant key, turned into ASCII bytes.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.ObjectIdMask.Data
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.ObjectIdMask.Data.Info

Namespace FindDeviceWithSNMP.Parameter.ObjectIdMask
#Region " Using "
#End Region

    Partial Public Class CObjectIDMask

        Private Const mySaveKey As String = "SYSOBJECTID_FILE_KEY_PLACEHOLDER"

        ''' <summary>
        ''' Each row must hold columns 0 to 4 in the order DeviceName, DeviceNameDetail, ObjectID,
        ''' IsUnity, ResourceCode. UBound gives the last row index, so an array with no rows yields
        ''' an empty collection.
        ''' </summary>
        Public Shared Function ArrayToData(ByVal strArray(,) As String) As CObjectIdMaskCollection
            Dim iRow As Integer
            Dim objObjectIDMaskCollection As New CObjectIdMaskCollection
            Dim objCObjectIDMaskInfo As CObjectIdMaskInfo
            For iRow = 0 To UBound(strArray)
                objCObjectIDMaskInfo = New CObjectIdMaskInfo
                With objCObjectIDMaskInfo
                    .DeviceName = strArray(iRow, 0)
                    .DeviceNameDetail = strArray(iRow, 1)
                    .ObjectID = strArray(iRow, 2)
                    ' CBool accepts the "True" and "False" text that FileToArray writes, so a row
                    ' such as {"A","B","C","True","D"} converts back unchanged. Text that CBool
                    ' cannot convert throws InvalidCastException.
                    .IsUnity = CBool(strArray(iRow, 3))
                    .ResourceCode = strArray(iRow, 4)
                End With

                objObjectIDMaskCollection.Add(objCObjectIDMaskInfo)

            Next
            Return objObjectIDMaskCollection
        End Function
        Public Shared Function FileToArray(ByVal sSysObjectID_Path As String) As String(,)
            Dim iRow As Integer
            Dim objObjectIDMaskCollection As CObjectIdMaskCollection = LoadFile(sSysObjectID_Path)
            ' An empty collection gives an upper bound of -1, which declares an array with no rows
            ' rather than failing.
            Dim strInfo(objObjectIDMaskCollection.Count - 1, 4) As String

            For iRow = 0 To objObjectIDMaskCollection.Count - 1
                With objObjectIDMaskCollection(iRow)
                    strInfo(iRow, 0) = .DeviceName
                    strInfo(iRow, 1) = .DeviceNameDetail
                    strInfo(iRow, 2) = .ObjectID
                    strInfo(iRow, 3) = .IsUnity.ToString
                    strInfo(iRow, 4) = .ResourceCode
                End With
            Next

            Return strInfo
        End Function

        Public Shared Function WriteFile(ByVal oObjectIdMaskCollection As CObjectIdMaskCollection, ByVal sSysObjectID_Path As String) As Boolean
            Return SaveWithAES(sSysObjectID_Path, mySaveKey, oObjectIdMaskCollection)
        End Function

        Public Shared Function LoadFile(ByVal sSysObjectID_Path As String) As CObjectIdMaskCollection
            Return LoadWithAES(sSysObjectID_Path, mySaveKey, False)
        End Function

        Private Shared Function LoadWithAES(ByVal sFileName As String, ByVal sKey As String, Optional ByVal doNormalize As Boolean = False) As CObjectIdMaskCollection
            ' Encoding.ASCII replaces any non-ASCII key character with a question mark before the
            ' byte-array overload runs.
            Return LoadWithAES(sFileName, System.Text.Encoding.ASCII.GetBytes(sKey), doNormalize)
        End Function

        Private Shared Function SaveWithAES(ByVal strFileName As String, ByVal sKey As String, ByVal oObjectIdMaskCollection As CObjectIdMaskCollection) As Boolean
            Return SaveWithAES(strFileName, System.Text.Encoding.ASCII.GetBytes(sKey), oObjectIdMaskCollection)
        End Function

    End Class
End Namespace
