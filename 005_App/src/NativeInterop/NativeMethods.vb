Imports LookupTables.StaticTables

Namespace NativeInterop
''' <summary>
''' Gathers the process, handle and module entry points as Declare statements; being Friend, they
''' are callable only inside this assembly, and unmodified Declare strings marshal as ANSI.
''' </summary>
Friend Module NativeMethods
    ''' <summary>
    ''' Passing -1 as dwMilliseconds waits with no time limit.
    ''' </summary>
    Public Declare Function WaitForSingleObject Lib "kernel32" Alias "WaitForSingleObject" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
    ''' <summary>
    ''' CreateProcessA passes strings as ANSI; handles it returns must be released with CloseHandle.
    ''' </summary>
    Public Declare Function CreateProcess Lib "kernel32" Alias "CreateProcessA" (<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpApplicationName As String, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpCommandLine As String, ByVal lpProcessAttributes As Integer, ByVal lpThreadAttributes As Integer, ByVal bInheritHandles As Integer, ByVal dwCreationFlags As Integer, ByVal lpEnvironment As Integer, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpCurrentDirectory As String, ByRef lpStartupInfo As STARTUPINFO, ByRef lpProcessInformation As PROCESS_INFORMATION) As Integer
    ''' <summary>
    ''' Per Win32, returns nonzero on success and zero on failure, so callers can test the result
    ''' against zero.
    ''' </summary>
    Public Declare Function CloseHandle Lib "kernel32" Alias "CloseHandle" (ByVal hObject As Integer) As Integer
    ''' <summary>
    ''' An exit code of 259 (STILL_ACTIVE) means the process has not ended.
    ''' </summary>
    Public Declare Function GetExitCodeProcess Lib "kernel32" Alias "GetExitCodeProcess" (ByVal hProcess As Integer, ByRef lpExitCode As Integer) As Integer

    ''' <summary>
    ''' The function writes into lpBuffer, so the caller must pass a string already sized to nSize
    ''' characters and cut it at the returned length.
    ''' </summary>
    Public Declare Function GetWindowsDirectory Lib "Kernel" Alias "GetWindowsDirectory" (ByVal lpBuffer As String, ByVal nSize As Short) As Short
    ''' <summary>
    ''' Takes one string and returns nothing, so a call gives no status back.
    ''' </summary>
    Public Declare Sub VerProt32Call Lib "SCPW32.DLL" Alias "VERPROT32CALL" (ByVal parameter As String)
    ''' <summary>
    ''' Same shape as VerProt32Call, aimed at a different library.
    ''' </summary>
    Public Declare Sub VerNlw32Call Lib "NLWDLL32.DLL" Alias "VERNLW32CALL" (ByVal parameter As String)

    ' Check Process
    Public Declare Function GetModuleHandle Lib "Kernel" Alias "getmodulehandle" (ByVal lpModuleName As String) As Short
    ''' <summary>
    ''' Takes a handle from GetModuleHandle; the path lands in a caller-sized buffer, cut at the
    ''' returned length.
    ''' </summary>
    Public Declare Function GetModuleFileName Lib "Kernel" Alias "getmodulefilename" (ByVal hModule As Short, ByVal lpFileName As String, ByVal nSize As Short) As Short


End Module
End Namespace
