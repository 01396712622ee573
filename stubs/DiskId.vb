' Stand-in for DiskID32 of the disk-serial Windows DLL (a device): this machine has no such DLL,
' so it reports no disk model and serial; a return of 0 tells the caller that nothing was read.
Public Module DiskId
    Public Function DiskID32(ByRef DiskModel As Byte, ByRef DiskID As Byte) As Long
        Return 0
    End Function
End Module
