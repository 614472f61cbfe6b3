' Declares the native entry points the program calls: a Win32 message sender, two bitness-specific
' calls that exchange a DDMB block and a byte buffer with a native DLL, and DDCHANGE, which takes
' an update code and a DDERR block. The shared DD and DDC fields hold those blocks between calls.
' Both structures use byte-packed fixed layouts so field offsets match what the native side reads
' and writes.
Imports Microsoft.VisualBasic
Imports System
Imports System.Runtime.InteropServices

Module dll

    ''' <summary>
    ''' Win32 SendMessage through its ANSI export; the handle and both message parameters pass as
    ''' raw pointers.
    ''' </summary>
    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal Msg As UInt32, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Long

#Region "Hasp functions"
    ''' <summary>
    ''' Public module-level blocks shared by every caller; passed ByRef, they keep whatever the last
    ''' native call wrote back into them.
    ''' </summary>
    Public DD As DDMB
    Public DDC As DDERR

    '32 bit
    <DllImport("Elite-dd32.dll", EntryPoint:="DD32VB", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Function DD32VBData( _
        ByRef DD As DDMB, _
        ByVal Data As Byte() _
    ) As Int32
    End Function

    '64 bit
    <DllImport("Elite-dddbg64.dll", EntryPoint:="dd64VB", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Function dd64(ByRef DD As DDMB, ByVal Data() As Byte) As Int32
    End Function

    ''' <summary>
    ''' VBByRefStr lets the native side modify the update code and have the change copied back into
    ''' the caller's string; ErrCode is filled in by reference.
    ''' </summary>
    <DllImport("Elite-ddc.dll", EntryPoint:="DDCHANGE", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Function DDCHANGE( _
            <MarshalAs(UnmanagedType.VBByRefStr)> ByRef UpdateCode As String, _
            ByRef ErrCode As DDERR, _
            ByVal Quiet As Int32 _
        ) As Int32

    End Function

    'DLL
    <StructLayout(LayoutKind.Sequential, Pack:=1, Size:=512)> _
    Public Structure DDMB
        Dim B1 As Byte
        Dim B2 As Byte
        Dim B3 As Byte
        Dim B4 As Byte
        Dim Func As Byte
        ''' <summary>
        ''' With Pack:=1 there is no padding, so Rcode starts at offset 5, right after the four B
        ''' bytes and Func.
        ''' </summary>
        Dim Rcode As Int16
        Dim ExtErr1 As Byte
        Dim ExtErr2 As Byte
        Dim ExtErr3 As Byte
        Dim ExtErr4 As Byte
        Dim ExtErr5 As Byte
        Dim ExtErr6 As Byte
        ''' <summary>
        ''' ByValTStr embeds a fixed run of characters inline; under the structure's default ANSI
        ''' character set each character takes one byte.
        ''' </summary>
        <VBFixedString(4), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=4)> Dim ExtErrRem As String
        Dim VersionMaj As Byte
        Dim VersionMin As Byte
        Dim DongleNumber As UInt32
        Dim SDSN As Int16
        <VBFixedString(9), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=9)> Dim ProductCode As String
        <VBFixedString(13), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=13)> Dim ProgramName As String
        Dim Execs As UInt16
        Dim ExpDay As Byte
        Dim ExpMonth As Byte
        Dim ExpYear As Int16
        Dim Feature As Int32
        <VBFixedString(256), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=256)> Dim SecureMsg As String
        Dim UpdateNumber As Int16
        Dim Flags As Int16
        Dim DosTimeMillisecond As Byte
        Dim DosTimeSecond As Byte
        Dim DosTimeMinute As Byte
        Dim DosTimeHour As Byte
        Dim Reserved1 As Int32
        Dim RWOffset As Int16
        Dim RWLength As Int16
        Dim NotUsed As Int32
        Dim NetUsers As Int16
        Dim NetUserData As Int32
        Dim Reserved2 As Byte
        Dim USB As Int32
        Dim Model As Int32
        Dim AlgAnswer As Int32
        Dim Reserved3 As Int32
        Dim Var1 As Int32
        Dim Var2 As Int32
        Dim Var3 As Int32
        Dim Var4 As Int32
        Dim AlgNumber As Int32
        ''' <summary>
        ''' This 136-byte tail brings the packed fields from 376 to exactly 512 bytes, matching the
        ''' Size on the attribute.
        ''' </summary>
        <VBFixedString(136), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=136)> Dim ResExpand As String
    End Structure

    ''' <summary>
    ''' Eleven single bytes with Pack:=1 fill exactly the 11 bytes given by Size.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1, Size:=11)> _
    Public Structure DDERR
        Dim B1 As Byte
        Dim B2 As Byte
        Dim B3 As Byte
        Dim B4 As Byte
        Dim B5 As Byte
        Dim ExtErr1 As Byte
        Dim ExtErr2 As Byte
        Dim ExtErr3 As Byte
        Dim ExtErr4 As Byte
        Dim ExtErr5 As Byte
        Dim ExtErr6 As Byte
    End Structure

#End Region

End Module
