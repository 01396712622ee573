' Stand-in for GetObject("winmgmts:") (WMI is a Windows service and there is no COM here): the
' service answers InstancesOf("Win32_ComputerSystem") with this machine's system type, maker and
' model, read from the DMI data that Linux publishes.
Public Module Wmi
    Public Function GetObject(ByVal PathName As String) As Object
        Return New WmiService()
    End Function
End Module

Public Class WmiService
    Public Function InstancesOf(ByVal className As String) As Object()
        Return New Object() {New ComputerSystem()}
    End Function
End Class

Public Class ComputerSystem
    Public ReadOnly Property SystemType As String
        Get
            Return If(Environment.Is64BitOperatingSystem, "x64-based PC", "X86-based PC")
        End Get
    End Property

    Public ReadOnly Property Manufacturer As String
        Get
            Return Dmi("sys_vendor")
        End Get
    End Property

    Public ReadOnly Property Model As String
        Get
            Return Dmi("product_name")
        End Get
    End Property

    Private Shared Function Dmi(ByVal name As String) As String
        Dim path As String = "/sys/class/dmi/id/" & name
        Return If(IO.File.Exists(path), IO.File.ReadAllText(path).Trim(), "")
    End Function
End Class
