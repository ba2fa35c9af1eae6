Imports System.Runtime.InteropServices

''' <summary>
''' _controlfp sets the bits of n selected by mask and returns the resulting control word. Mask 0
''' only reads it.
''' </summary>
Module modFPU
    <DllImport("msvcrt.dll", EntryPoint:="_controlfp", CallingConvention:=CallingConvention.Cdecl)> _
    Public Function _controlfp(ByVal n As Integer, ByVal mask As Integer) As Integer
    End Function
End Module
