''' <summary>
''' Declares the native entry points and option layouts of dvdCreator.dll for authoring DVDs and ISO
''' images. NativeMethods exposes start, stop and progress calls for DVD creation and ISO making.
''' The structures describe the option block and the menu records exchanged with the library. All
''' pointers and strings cross the boundary as IntPtr or as fixed-size inline buffers.
''' </summary>
Public Class DvdCreator
    Public Class NativeConstants
        ''' <summary>
        ''' Some values repeat across groups, for example 2 for both BURNDVDFOLDER and DVDBROADBAND,
        ''' so a constant only has meaning in the field it is meant for.
        ''' </summary>
        Public Const BURNDVD As Integer = 1
        Public Const BURNDVDFOLDER As Integer = 2
        Public Const BURNDVDISO As Integer = 3
        Public Const DVDBROADBAND As Integer = 2
        Public Const DVDNORMAL As Integer = 1
        Public Const DVDNTSC As Integer = 1
        Public Const DVDPAL As Integer = 2
        Public Const TTSDVDCREATE As String = ""
    End Class

    Public Class NativeMethods
        Public Declare Function getDVDProgress Lib "dvdCreator.dll" () As Integer
        Public Declare Function getIsoProgress Lib "dvdCreator.dll" () As Integer
        ''' <summary>
        ''' Both paths are IntPtr rather than String, so the caller must place the strings in
        ''' unmanaged memory itself.
        ''' </summary>
        Public Declare Function makeISOProc Lib "dvdCreator.dll" (ByVal inputPath As IntPtr, ByVal outputPath As IntPtr) As Integer
        Public Declare Function startCreateDVD Lib "dvdCreator.dll" (ByVal aDVDUIOption As IntPtr) As Integer
        Public Declare Function stopCreateDVD Lib "dvdCreator.dll" () As Integer
        Public Declare Function stopMakeIso Lib "dvdCreator.dll" () As Integer
    End Class

    Structure ConverteGroup2DVDUIOption
        ''' <summary>
        ''' ByValTStr fields are marshalled as fixed-length inline character buffers. Longer strings
        ''' are truncated, and field order and sizes fix the native layout.
        ''' </summary>
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=512)> Public dvdLabel As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=8)> Public dvdAspect As String
        Public dvdTVStandard As Integer
        Public burnType As Integer
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=512)> Public burnPath As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=1024)> Public tempPath As String
        Public converte2DVDUIMenu As IntPtr
        Public menuNumber As Integer
        Public disableMenu As Integer
    End Structure

    Structure Converte2DVDUIMenu
        ''' <summary>
        ''' Each element is a pointer-sized native address, so the path strings must live in
        ''' unmanaged memory while the native code reads them.
        ''' </summary>
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=32, ArraySubType:=System.Runtime.InteropServices.UnmanagedType.SysUInt)> Public inputFile As IntPtr() '' 最大为32段路径
        Public inputfileNumber As Integer
        Public aDVDMenuInfo As IntPtr
        Public isMovieMenu As Integer
        Public menuEndTime As Integer
        Public menuStartTime As Integer
    End Structure
End Class
