' Declares the platform-invoke entry points of a tone library and of an RFID reader library, along
' with the enums and structure their signatures marshal. Every RFID call returns a Boolean success
' flag and reports a library error code through its ByRef intErrorCode argument. Each RFID call is
' also declared with SetLastError, so the system error can be read through
' Marshal.GetLastWin32Error right after the call. Text results come back in caller-allocated
' StringBuilder buffers whose size is passed alongside, and ConvertToString turns such a buffer
' into a String. Paired functions ending in B take keys or block data as byte arrays instead of
' strings.
Imports System.Runtime.InteropServices
Imports System.Text

Public Class NordetorFunctions 'this is a bunches of functions in jetrfidp.dll
#Region "Mappings for DLL functions, Enums and Structures"

#Region "Functions"

    ''' <summary>
    ''' Declared without SetLastError, so no system error code is captured for a failed tone.
    ''' GLOBALS.MakeHighBeep and MakeLowBeep pass frequency, volume and duration to it in this
    ''' order.
    ''' </summary>
    <DllImport("Beep.dll", EntryPoint:="PlayTone")> _
    Public Shared Function BeepMe(ByVal iFrequency As Integer, ByVal iVolume As Integer, ByVal iDurationMS As Integer) As Boolean
    End Function
    ''' <summary>
    ''' Passes the tag ID, sector number and a key as a string, with RFID_KEYTYPE marshalled as its
    ''' Integer value: KEYA 0, KEYB 1, DEFAULT 2.
    ''' </summary>
    <DllImport("JETTrfidp.dll", EntryPoint:="AuthorizeTag", SetLastError:=True)> _
    Public Shared Function AuthorizeTag(ByVal strTagID As String, ByVal rtTagType As RFID_TAGTYPE, ByVal iSectorNumber As Integer, ByVal strKey As String, ByVal rkKeyType As RFID_KEYTYPE, ByRef intErrorCode As Integer) As Boolean
    End Function

    <DllImport("JETTrfidp.dll", EntryPoint:="AuthorizeTagB", SetLastError:=True)> _
    Public Shared Function AuthorizeTagB(ByVal strTagID As String, ByVal rtTagType As RFID_TAGTYPE, ByVal iSectorNumber As Integer, ByVal bytKey() As Byte, ByVal rkKeyType As RFID_KEYTYPE, ByRef intErrorCode As Integer) As Boolean
    End Function

    <DllImport("JETTrfidp.dll", EntryPoint:="ClearDataBlocks", SetLastError:=True)> _
    Public Shared Function ClearDataBlocks(ByVal strTagID As String, ByVal rtTagType As RFID_TAGTYPE, ByVal intStartBlock As Integer, ByVal intNumBlocks As Integer, ByRef intErrorCode As Integer) As Boolean
    End Function

    <DllImport("JETTrfidp.dll", EntryPoint:="CloseRFID", SetLastError:=True)> _
    Public Shared Function CloseRFID(ByRef intErrorCode As Integer) As Boolean
    End Function

    ''' <summary>
    ''' The StringBuilder must be created with at least intBytes capacity, because the marshaller
    ''' passes it as a writable buffer and copies the text back after the call.
    ''' </summary>
    <DllImport("JETTrfidp.dll", EntryPoint:="GetFirmwareVersion", SetLastError:=True)> _
    Public Shared Function GetFirmwareVersion(ByVal strVersion As StringBuilder, ByVal intBytes As Integer, ByRef intErrorCode As Integer) As Boolean
    End Function

    ''' <summary>
    ''' RFID_TAGINFO is passed ByRef, so the native side writes its four Integer fields in place.
    ''' </summary>
    <DllImport("JETTrfidp.dll", EntryPoint:="GetTagInfo", SetLastError:=True)> _
    Public Shared Function GetTagInfo(ByVal strTagID As String, ByVal rtTagType As RFID_TAGTYPE, ByRef rtTagInfo As RFID_TAGINFO, ByRef intErrorCode As Integer) As Boolean
    End Function

    <DllImport("JETTrfidp.dll", EntryPoint:="InitRFID", SetLastError:=True)> _
    Public Shared Function InitRFID(ByRef intErrorCode As Integer) As Boolean
    End Function

    <DllImport("JETTrfidp.dll", EntryPoint:="LockDataBlocks", SetLastError:=True)> _
    Public Shared Function LockDataBlocks(ByVal strTagID As String, ByVal rtTagType As RFID_TAGTYPE, ByVal intStartBlock As Integer, ByVal intNumBlocks As Integer, ByRef intErrorCode As Integer) As Boolean
    End Function

    ''' <summary>
    ''' strTagData is an output buffer as in GetFirmwareVersion, and intBytes states its size
    ''' separately from intNumBlocks.
    ''' </summary>
    <DllImport("JETTrfidp.dll", EntryPoint:="ReadTagData", SetLastError:=True)> _
    Public Shared Function ReadTagData(ByVal strTagID As String, ByVal rtTagType As RFID_TAGTYPE, ByVal intStartBlock As Integer, ByVal intNumBlocks As Integer, ByVal strTagData As StringBuilder, ByVal intBytes As Integer, ByRef intErrorCode As Integer) As Boolean
    End Function

    ''' <summary>
    ''' Byte-array form, where the library fills the array whose length intBytes states.
    ''' </summary>
    <DllImport("JETTrfidp.dll", EntryPoint:="ReadTagDataB", SetLastError:=True)> _
    Public Shared Function ReadTagDataB(ByVal strTagID As String, ByVal rtTagType As RFID_TAGTYPE, ByVal intStartBlock As Integer, ByVal intNumBlocks As Integer, ByVal bytTagData() As Byte, ByVal intBytes As Integer, ByRef intErrorCode As Integer) As Boolean
    End Function

    ''' <summary>
    ''' Besides filling strReadPort, this returns the tag type ByRef, in the same enum the per-tag
    ''' functions accept.
    ''' </summary>
    <DllImport("JETTrfidp.dll", EntryPoint:="ReadTagID", SetLastError:=True)> _
    Public Shared Function ReadTagID(ByVal strReadPort As StringBuilder, ByVal intBytes As Integer, ByRef rtTagType As RFID_TAGTYPE, ByRef intErrorCode As Integer) As Boolean
    End Function

    ''' <summary>
    ''' RFID_FLAG values 0 to 3 follow declaration order: single select, select loop,
    ''' anti-collision, anti-collision loop.
    ''' </summary>
    <DllImport("JETTrfidp.dll", EntryPoint:="SetReader", SetLastError:=True)> _
    Public Shared Function SetReader(ByVal rfFlags As RFID_FLAG, ByVal rtTagType As RFID_TAGTYPE, ByRef intErrorCode As Integer) As Boolean
    End Function

    <DllImport("JETTrfidp.dll", EntryPoint:="SleepMode", SetLastError:=True)> _
    Public Shared Function SleepMode(ByRef intErrorCode As Integer) As Boolean
    End Function

    <DllImport("JETTrfidp.dll", EntryPoint:="WakeMode", SetLastError:=True)> _
    Public Shared Function WakeMode(ByRef intErrorCode As Integer) As Boolean
    End Function

    ''' <summary>
    ''' Takes the A and B keys together as strings, and WriteKeyB is the byte-array form.
    ''' </summary>
    <DllImport("JETTrfidp.dll", EntryPoint:="WriteKey", SetLastError:=True)> _
    Public Shared Function WriteKey(ByVal strTagID As String, ByVal rtTagType As RFID_TAGTYPE, ByVal strKeyA As String, ByVal strKeyB As String, ByRef intErrorCode As Integer) As Boolean
    End Function

    <DllImport("JETTrfidp.dll", EntryPoint:="WriteKeyB", SetLastError:=True)> _
    Public Shared Function WriteKeyB(ByVal strTagID As String, ByVal rtTagType As RFID_TAGTYPE, ByVal bytKeyA() As Byte, ByVal bytKeyB() As Byte, ByRef intErrorCode As Integer) As Boolean
    End Function

    <DllImport("JETTrfidp.dll", EntryPoint:="WriteTagData", SetLastError:=True)> _
    Public Shared Function WriteTagData(ByVal strTagID As String, ByVal rtTagType As RFID_TAGTYPE, ByVal intStartBlock As Integer, ByVal strTagData As String, ByRef intErrorCode As Integer) As Boolean
    End Function

    ''' <summary>
    ''' Unlike WriteTagData, which passes a string, this takes an explicit byte count, so the array
    ''' may be longer than the data written.
    ''' </summary>
    <DllImport("JETTrfidp.dll", EntryPoint:="WriteTagDataB", SetLastError:=True)> _
    Public Shared Function WriteTagDataB(ByVal strTagID As String, ByVal rtTagType As RFID_TAGTYPE, ByVal intStartBlock As Integer, ByVal bytTagData() As Byte, ByVal iNumBytesToWrite As Integer, ByRef intErrorCode As Integer) As Boolean
    End Function

#End Region

#Region "Enums and Structures"

    Public Enum RFID_FLAG 'Reader flags for the SetReader function '1 time, loop,
        FLAG_00_SELECT_TAG
        FLAG_01_SELECT_TAG_LOOP
        FLAG_02_ANTI_COLLISION
        FLAG_03_ANTI_COLLISION_LOOP
    End Enum

    Public Enum RFID_KEYTYPE 'RFID key types
        KEYTYPE_KEYA
        KEYTYPE_KEYB
        KEYTYPE_DEFAULT
    End Enum

    ''' <summary>
    ''' The library receives the digits in the names: 0 to 2 in declaration order, then the
    ''' explicit 4, 5 and 8.
    ''' </summary>
    Public Enum RFID_TAGTYPE 'RFID tag types
        TAGTYPE_00_AUTO_DETECT
        TAGTYPE_01_ISO15693
        TAGTYPE_02_ICODE
        TAGTYPE_04_ISO14443A = 4
        TAGTYPE_05_ISO14443B = 5
        TAGTYPE_08_FUJITSU = 8
    End Enum

    ''' <summary>
    ''' VB structures default to sequential layout, so the field order here is the layout the native
    ''' side fills. Reordering or adding fields changes what GetTagInfo writes where.
    ''' </summary>
    Structure RFID_TAGINFO 'Structure to store tag info like num blocks in the tag.
        Dim iBytesPerBlock As Integer
        Dim iNumBlocks As Integer
        Dim iNumSectors As Integer
        Dim iStartBlock As Integer
    End Structure

#End Region

#End Region

    ''' <summary>
    ''' Convert.ToString(Object) returns the builder's contents via ToString, and an empty string
    ''' when the builder is Nothing.
    ''' </summary>
    Public Shared Function ConvertToString(ByVal strIn As StringBuilder) As String

        Return Convert.ToString(strIn)

    End Function
End Class
