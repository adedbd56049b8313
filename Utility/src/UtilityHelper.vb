' Declares constants and structures laid out to match native memory for profiles, config items and
' DVD menus. It also holds helpers that move data between byte arrays, unmanaged pointers and
' those structures. LANGCOUNT, OUTLEN and MAX_BTN_VIDEO fix the inline array and string sizes, so
' changing one changes every marshalled size that uses it. BytesToStuct and StructToBytes pass one
' structure through a temporary HGlobal buffer, while MarshalPtrToStructArray reads count
' consecutive structures from a native pointer.
Imports System.Runtime.InteropServices
Public Class UtilityHelper
    Public Const LANGCOUNT As Integer = 10
    Public Const LISTCOUNT As Integer = 20
    Public Const TYPE_VIDEO As Integer = 0
    Public Const TYPE_AUDIO As Integer = 1
    Public Const TYPE_VIDEO_ONLY As Integer = 2
    Public Const OUTLEN As Integer = 1024
    Public Const TTS_INI As Integer = 1
    Public Const TTS_CHAR As Integer = 2
    Public Const TTS_DOUBLE As Integer = 3
    Public Const TTS_INPUT As Integer = 21
    Public Const TTS_CHECKBOX As Integer = 22
    Public Const TTS_LIST As Integer = 20
    Public Const MAX_BTN_VIDEO As Integer = 12
    Public Const praseXmlH As String = ""
    Private Sub New()
    End Sub

    ''' <summary>
    ''' m_strName is LANGCOUNT pointer-sized slots held inline, 40 bytes in a 32-bit process and 80
    ''' in a 64-bit one. m_strValue is an inline buffer of OUTLEN / 2 = 512 characters.
    ''' </summary>
    Public Structure ListItem
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=LANGCOUNT, ArraySubType:=UnmanagedType.SysUInt)> _
        Public m_strName As IntPtr()
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=OUTLEN / 2)> _
        Public m_strValue As String
        Public configItem As IntPtr
    End Structure

    <Serializable()> _
    Public Structure ButtonInfo
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> _
        Public imageName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> _
        Public seleteImage As String
        Public x As Integer
        Public y As Integer
        Public w As Integer
        Public h As Integer
    End Structure
    <Serializable()> _
    Public Structure TextInfo
        Public Text As String
        Public TextColor As Color
        Public TextFont As Font
        Public TextPoint As Point
    End Structure

    <Serializable()> _
    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Public Structure DVDMenuInfo
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> _
        Public thumImage As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> _
        Public thumImageBroadband As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> _
        Public bgImage As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> _
        Public bgImageBroadband As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> _
        Public buttonImage As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> _
        Public buttonImageBroadband As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> _
        Public seleteImage As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)> _
        Public seleteImageBroadband As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=12)> _
        Public maskColor As String
        Public videoNumber As Integer
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=MAX_BTN_VIDEO, ArraySubType:=UnmanagedType.Struct)> _
        Public videoBTItem As ButtonInfo()
        Public textNumber As Integer
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=MAX_BTN_VIDEO, ArraySubType:=UnmanagedType.Struct)> _
        Public textBTItem As ButtonInfo()
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=3, ArraySubType:=UnmanagedType.Struct)> _
        Public navBTItem As ButtonInfo()
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=MAX_BTN_VIDEO, ArraySubType:=UnmanagedType.Struct)> _
        Public videoBTItemBroadband As ButtonInfo()
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=MAX_BTN_VIDEO, ArraySubType:=UnmanagedType.Struct)> _
        Public textBTItemBroadband As ButtonInfo()
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=3, ArraySubType:=UnmanagedType.Struct)> _
        Public navBTItemBroadband As ButtonInfo()
    End Structure

    Public Structure GroupDVDInfo
        Public dvdMenuInfo As IntPtr
        Public menuTmpNumber As Integer
    End Structure

    ''' <summary>
    ''' Pointer fields are copied as raw addresses, so the memory behind them stays with whoever
    ''' allocated it. configItems with configItemsNum is a pointer-and-count pair of the shape
    ''' MarshalPtrToStructArray reads.
    ''' </summary>
    Public Structure tagProfile
        '配置文件名称 .xml
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=512)> _
        Public fileName As String
        '配置显示名称
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=512)> _
        Public name As String
        '语言数
        Public langCount As Integer
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=UtilityHelper.LANGCOUNT, _
                   ArraySubType:=UnmanagedType.SysUInt)> _
        Public langName As IntPtr()
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=UtilityHelper.LANGCOUNT, _
                   ArraySubType:=UnmanagedType.SysUInt)> _
        Public displayName As IntPtr()
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=UtilityHelper.LANGCOUNT, _
                   ArraySubType:=UnmanagedType.SysUInt)> _
        Public desc As IntPtr()
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=128)> _
        Public format As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=128)> _
        Public extName As String
        Public isSysProfile As Integer
        Public type As Integer
        Public device As Integer
        Public groupId As Integer
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=UtilityHelper.LANGCOUNT, _
                   ArraySubType:=UnmanagedType.SysUInt)> _
        Public groupName As IntPtr()
        Public configItems As IntPtr
        Public configItemsNum As Integer
    End Structure

    Public Structure tagConfigItem
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=512)> _
        Public name As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=128)> _
        Public group As String
        Public readyOnly As Integer
        Public displayType As Integer
        Public valueType As Integer
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=UtilityHelper.LANGCOUNT, _
            ArraySubType:=UnmanagedType.SysUInt)> _
        Public label As IntPtr()
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=UtilityHelper.LANGCOUNT, _
                   ArraySubType:=UnmanagedType.SysUInt)> _
        Public desc As IntPtr()
        ''' <summary>
        ''' listItems with listItemNum is another pointer-and-count pair, and defaultValue is an
        ''' inline 512-character buffer like ListItem.m_strValue.
        ''' </summary>
        Public listItems As IntPtr
        Public listItemNum As Integer
        Public defaultListIndex As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=UtilityHelper.OUTLEN / 2)> _
        Public defaultValue As String
        Public profile As IntPtr
    End Structure

    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)> _
    Public Structure GroupProfile
        ''' <summary>
        ''' Example: a 4-byte pointer plus an int is 8 bytes in a 32-bit process, while in a 64-bit
        ''' process the 8-byte pointer plus int is padded to 16.
        ''' </summary>
        Public profile As IntPtr
        Public profileNum As Integer
    End Structure

    ''' <summary>
    ''' Returns Nothing when the array is shorter than the marshalled size of type. A longer array
    ''' is accepted and only its first size bytes are read, through an unmanaged copy because
    ''' PtrToStructure needs a pointer.
    ''' </summary>
    Public Shared Function BytesToStuct(ByVal bytes As Byte(), ByVal type As Type) As Object
        Dim size As Integer = Marshal.SizeOf(type)
        If size > bytes.Length Then Return Nothing

        Dim structPtr As IntPtr = Marshal.AllocHGlobal(size)
        Marshal.Copy(bytes, 0, structPtr, size)
        Dim obj As Object = Marshal.PtrToStructure(structPtr, type)
        Marshal.FreeHGlobal(structPtr)

        Return obj
    End Function

    ''' <summary>
    ''' Steps through count structures laid end to end, moving by Marshal.SizeOf(T) each time, so
    ''' for GroupProfile in a 64-bit process it reads at p, p + 16 and p + 32. A count of zero or
    ''' less gives an empty list, and the caller's pointer is unchanged because p is passed by
    ''' value.
    ''' </summary>
    Public Shared Function MarshalPtrToStructArray(Of T)(ByVal p As IntPtr, ByVal count As Integer) As List(Of T)
        Dim result As New List(Of T)

        Dim i As Integer = 0
        While i < count
            Dim obj As T = CType(Marshal.PtrToStructure(p, GetType(T)), T)
            result.Add(obj)
            i += 1
            p = New IntPtr(p.ToInt64() + Marshal.SizeOf(GetType(T)))
        End While

        Return result
    End Function

    ''' <summary>
    ''' The size comes from the instance's type. False goes to StructureToPtr because the new buffer
    ''' holds no earlier structure to release.
    ''' </summary>
    Public Shared Function StructToBytes(ByVal structObj As Object) As Byte()
        '得到结构体的大小
        Dim size As Integer = Marshal.SizeOf(structObj)
        '创建byte数组
        Dim bytes((size) - 1) As Byte
        '分配结构体大小的内存空间
        Dim structPtr As IntPtr = Marshal.AllocHGlobal(size)
        '将结构体拷到分配好的内存空间
        Marshal.StructureToPtr(structObj, structPtr, False)
        '从内存空间拷到byte数组
        Marshal.Copy(structPtr, bytes, 0, size)
        '释放内存空间
        Marshal.FreeHGlobal(structPtr)
        '返回byte数组
        Return bytes
    End Function
End Class
