Imports System.Runtime.InteropServices

''' <summary>
''' _controlfp sets the bits of n selected by mask and returns the resulting control word. Mask 0
''' only reads it.
''' </summary>
Module modFPU
    <DllImport("msvcrt.dll", EntryPoint:="_controlfp", CallingConvention:=CallingConvention.Cdecl)> _
    Private Function msvcrt_controlfp(ByVal n As Integer, ByVal mask As Integer) As Integer
    End Function

    ' msvcrt exists only on Windows; elsewhere the control word is left as it is and 0 returned.
    Public Function _controlfp(ByVal n As Integer, ByVal mask As Integer) As Integer
        If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Return 0
        Return msvcrt_controlfp(n, mask)
    End Function
End Module
