' Bundles the Auth and ABU data objects of a device with an array of ABU index names and two plain
' strings, and supports cloning and comparison. Copy creates a blank instance and passes it to
' CopyToObject. CopyToObject replaces each sub-object with the result of that object's own Copy,
' rebuilds the array element by element and assigns the strings. Equals visits the members in the
' same order and returns at the first difference. Both routines call into every object field, so
' none of those public fields may be Nothing when they run.
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data.Info
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.ABU.Data
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.ABU.Data.Info.Parameter

Namespace Device.Info.Parameter
    'Summary: CDataInfo
    'Inherits: NA 
    'Imports: NA 
    'Interfaces: NA 

    Public Class CDataInfo

        '----------------------------------------------------------------------
        'Variables:   Info  
        '----------------------------------------------------------------------
        Public AuthInfo As New CAuthInfo
        Public TrackDataCollection As New CTrackDataCollection
        Public UserDataCollection As New CUserDataCollection

        Public AutnDeviceInformation As New CAutnDeviceInformation

        Public ABUDataCollection As New CABUDataCollection
        ''' <summary>
        ''' Unlike the object fields, this array starts as Nothing, and CopyToObject and Equals both
        ''' handle that case explicitly.
        ''' </summary>
        Public ABUDataIndexName As String()
        Public ABUDeviceInformation As New CABUDeviceInformation

        ''' <summary>
        ''' Strings are immutable, so CopyToObject can share these references without linking the
        ''' two objects.
        ''' </summary>
        Public AuthData As String
        Public AbbrData As String

        Public Function Copy() As CDataInfo

            Dim info As New CDataInfo
            Copy = CopyToObject(info)

        End Function

        ''' <summary>
        ''' Overwrites the members of objDataInfo and returns that same reference. When this
        ''' instance's ABUDataIndexName is Nothing, the target's array is left as it was, so
        ''' refilling an existing object can keep its old names.
        ''' </summary>
        Public Function CopyToObject(ByVal objDataInfo As CDataInfo) As CDataInfo
            With objDataInfo
                .AuthInfo = AuthInfo.Copy
                .TrackDataCollection = TrackDataCollection.Copy
                .UserDataCollection = UserDataCollection.Copy

                .AutnDeviceInformation = AutnDeviceInformation.Copy

                .ABUDataCollection = ABUDataCollection.Copy
                If Not ABUDataIndexName Is Nothing Then
                    ' ReDim gives the target a new array with the source's upper bound. A
                    ' zero-length source has UBound -1, so the result is also empty and the loop
                    ' below runs no times.
                    ReDim .ABUDataIndexName(UBound(ABUDataIndexName))
                    Dim i As Integer
                    For i = 0 To UBound(ABUDataIndexName)
                        .ABUDataIndexName(i) = ABUDataIndexName(i)
                    Next
                End If
                .ABUDeviceInformation = ABUDeviceInformation.Copy

                .AuthData = AuthData
                .AbbrData = AbbrData
            End With
            CopyToObject = objDataInfo
        End Function

        Public Function Equals(ByVal objDataInfo As CDataInfo) As Boolean
            With objDataInfo
                If .AuthInfo.Equals(AuthInfo) = False Then
                    Equals = False
                    Exit Function
                End If
                If .TrackDataCollection.Equals(TrackDataCollection) = False Then
                    Equals = False
                    Exit Function
                End If
                If .UserDataCollection.Equals(UserDataCollection) = False Then
                    Equals = False
                    Exit Function
                End If
                If .AutnDeviceInformation.Equals(AutnDeviceInformation) = False Then
                    Equals = False
                    Exit Function
                End If
                If .ABUDataCollection.Equals(ABUDataCollection) = False Then
                    Equals = False
                    Exit Function
                End If
                ' Nothing is mapped to -1, the same bound UBound returns for a zero-length array,
                ' so a Nothing array and an empty one count as equal.
                Dim uBoundO As Integer '.ABUDataIndexName の上限
                Dim uBoundI As Integer 'ABUDataIndexName の上限
                If .ABUDataIndexName Is Nothing Then
                    uBoundO = -1
                Else
                    uBoundO = UBound(.ABUDataIndexName)
                End If
                If ABUDataIndexName Is Nothing Then
                    uBoundI = -1
                Else
                    uBoundI = UBound(ABUDataIndexName)
                End If
                ' Bounds are matched first so the element loop never reads past either array;
                ' bounds of 2 and 3, for instance, return False here without looking at any
                ' element.
                If uBoundO <> uBoundI Then
                    Equals = False
                    Exit Function
                End If
                If uBoundO >= 0 Then
                    Dim ii As Integer
                    For ii = 0 To uBoundO
                        If .ABUDataIndexName(ii) <> ABUDataIndexName(ii) Then
                            Equals = False
                            Exit Function
                        End If
                    Next
                End If

                If .ABUDeviceInformation.Equals(ABUDeviceInformation) = False Then
                    Equals = False
                    Exit Function
                End If
                ' VB's <> on strings treats Nothing as an empty string, so Nothing and "" count as
                ' equal for these two fields and for the index names above.
                If .AuthData <> AuthData Then
                    Equals = False
                    Exit Function
                End If
                If .AbbrData <> AbbrData Then
                    Equals = False
                    Exit Function
                End If
            End With
            Equals = True
        End Function

    End Class

End Namespace
