''' <summary>
''' These constants and structures mirror the native lc library that the Declare functions call, so
''' their values and layouts must match it exactly. Rule CA1707 (no underscores in identifiers) is
''' suppressed so the names can keep the native spelling.
''' </summary>
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1707")> Module lc

    ' Error code 
    Public Const LC_SUCCESS As Short = 0
    ''' <summary>
    ''' The functions return Integer while these codes are Short; the Short widens in a comparison,
    ''' so LC_open(...) = LC_SUCCESS works. Any nonzero return is a failure, so test against
    ''' LC_SUCCESS rather than for one particular code.
    ''' </summary>
    Public Const LC_OPEN_DEVICE_FAILED As Short = 1
    Public Const LC_FIND_DEVICE_FAILED As Short = 2
    Public Const LC_INVALID_PARAMETER As Short = 3
    Public Const LC_INVALID_BLOCK_NUMBER As Short = 4
    Public Const LC_HARDWARE_COMMUNICATE_ERROR As Short = 5
    Public Const LC_INVALID_PASSWORD As Short = 6
    Public Const LC_ACCESS_DENIED As Short = 7
    Public Const LC_ALREADY_OPENED As Short = 8
    Public Const LC_ALLOCATE_MEMORY_FAILED As Short = 9
    Public Const LC_INVALID_UPDATE_PACKAGE As Short = 10
    Public Const LC_SYN_ERROR As Short = 11
    Public Const LC_OTHER_ERROR As Short = 12

    ''' <summary>
    ''' This is passed ByRef to LC_get_hardware_info, which fills it. VB structures use sequential
    ''' layout, so the fields go across as 4 + 8 + 4 + 4 = 20 bytes in this order. Reordering,
    ''' adding or retyping a field breaks the match with the native structure.
    ''' </summary>
    Public Structure LC_hardware_info
        Public developerNumber As Integer
        ''' <summary>
        ''' SizeConst 8 embeds the serial number as 8 bytes inside the structure rather than as a
        ''' pointer. After the call, serialNumber holds an 8-element array.
        ''' </summary>
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=8)> _
        Public serialNumber() As Byte
        Public setDate As Integer
        ''' <summary>
        ''' This field is kept so the structure size and offsets match the native side.
        ''' </summary>
        Public reservation As Integer
    End Structure

    ''' <summary>
    ''' This is filled by LC_get_software_info. Its two Integer fields give 8 bytes in sequential
    ''' order, which must stay as they are.
    ''' </summary>
    Public Structure LC_software_info
        Public version As Integer
        Public reservation As Integer
    End Structure

    ' build lc.dll or liblc.a firstly(call build.bat in windows or build.sh in Linux). 
    ' Function:      scan and open the USB key
    ' Parameter:     (in)vendor The Developer Number in DTD file
    '                (in)index  When there are multiple Keys (identified by 
    '                           the same Developer Number) connected to the USB 
    '                           port of a computer, and index identifies which of 
    '                           them to open, < 0 indicates to open an arbitrary 
    '                           one
    '                (out)handle If successful, it returns a valid handle used 
    '                            to identify the key, later operations must be
    '                            done with this handle 
    ' Return Value:  0 success
    '                otherwise failure
    Declare Function LC_open Lib "lc" (ByVal vendor As Integer, ByVal index As Integer, ByRef handle As Integer) As Integer

    ' Function:      close the key with handle
    ' Parameter:     (in)handle The handle value obtained successfully by calling LC_open function 
    ' Return Value:  0 success
    '                otherwise failure
    Declare Function LC_close Lib "lc" (ByVal handle As Integer) As Integer

    ' Function:      the function verifies the correctness of the Password, 
    '                without verifying the Password after pressing the key, 
    '                you can not operate on the EEPROM blocks of the key
    ' Parameter:     (in)handle The handle value obtained successfully by calling LC_open function
    '                (in)flag   if > 0, save the Password to the memory of 
    '                           the current program 
    '                (in) passwd The Password will be verified
    ' Return Value:  0 success
    '                otherwise failure
    Declare Function LC_passwd Lib "lc" (ByVal handle As Integer, ByVal flag As Integer, ByVal passwd As String) As Integer

    ' Function:      Read 8 bytes data from the EEPROM block of the key
    ' Parameter:     (in)handle The handle value obtained successfully by calling LC_open function
    '                (in)block read the key's EEPROM block whose block number it identifies 
    '                (out)data The buffer with length 8 byte to store data 
    '                Note: out date's length must be 8 bytes
    Declare Function LC_read Lib "lc" (ByVal handle As Integer, ByVal block As Integer, ByRef buffer As Byte) As Integer

    ' Function:      Write 8 bytes data into the EEPROM block of the key
    ' Parameter:     (in)handle The handle value obtained successfully by calling LC_open function
    '                (in)block write into the key's EEPROM block whose block number it identifies 
    '                (in)data The buffer with length 8 byte containing the data to write 
    '                Note: in date's length must be 8 bytes
    Declare Function LC_write Lib "lc" (ByVal handle As Integer, ByVal block As Integer, ByRef buffer As Byte) As Integer


    ' Function:      Use keys to calculate the cipher text from plain text
    ' Parameter:     (in)handle The handle value obtained successfully by calling LC_open function
    '                (in)plaintext The plain text to calculate, it's length must be 8 bytes
    '                (out)ciphertext The cipher text to calculated, it's length must be 8 bytes
    ' Return Value:  0 success
    '                otherwise failure 
    Declare Function LC_encrypt Lib "lc" (ByVal handle As Integer, ByRef plaintext As Byte, ByRef ciphertext As Byte) As Integer

    ' Function:      Use keys to calculate the Plain text from cipher text
    ' Parameter:     (in)handle The handle value obtained successfully by calling LC_open function
    '                (in)ciphertext The cipher text to calculate, it's length must be 8 bytes
    '                (out)plaintext The Plain text to calculated, it's length must be 8 bytes
    ' Return Value:  0 success
    '                otherwise failure 
    Declare Function LC_decrypt Lib "lc" (ByVal handle As Integer, ByRef ciphertext As Byte, ByRef plaintext As Byte) As Integer

    ' Function:      When delivery, software setting password for the key with the developer serial number and software name
    ' Parameter:     (in)handle The handle value obtained successfully by calling LC_open function
    '                (in)flag   if > 0, save the new Password to the memory of 
    '                           the current program 
    '                (in)newpasswd The Password expected to change
    '                (in)tries How many times the Key can use the current Password 
    '                        verification failure, Key will be locked if exceeding the number-1=0, no limit
    ' Return Value:  0 success
    '                otherwise failure
    Declare Function LC_set_passwd Lib "lc" (ByVal handle As Integer, ByVal flag As Integer, ByVal newpasswd As String, ByVal reties As Integer) As Integer

    ' Function:      Change the Password Password of the key
    ' Parameter:     (in)handle The handle value obtained successfully by calling LC_open function
    '                (in)flag   if > 0, save the new Password to the memory of 
    '                           the current program 
    '                (in)oldpasswd The current Password
    '                (in)newpasswd The Password expected to change
    ' Return Value:  0 success
    '                otherwise failure
    Declare Function LC_change_passwd Lib "lc" (ByVal handle As Integer, ByVal flag As Integer, ByVal oldpasswd As String, ByVal newpasswd As String) As Integer

    ' Function:      read information(such as developer serial number and keys serial number) from key
    ' Parameter:     (in)handle The handle value obtained successfully by calling LC_open function
    '                (out)info Saved information of the key
    ' Return Value:  0 success
    '                otherwise failure
    Declare Function LC_get_hardware_info Lib "lc" (ByVal handle As Integer, ByRef info As LC_hardware_info) As Integer


    'Function:       read information(such as library version) from lc 
    'parameter:      (out)info Saved information of the lc
    'return value:   0 success
    '                otherwise failure
    Declare Function LC_get_software_info Lib "lc" (ByRef info As LC_software_info) As Integer
End Module
