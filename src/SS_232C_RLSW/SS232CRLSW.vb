' Declares the entry points of a native library that talks to a device over a serial port, with
' its result codes and line-setting enums. SS232CRLSW_open takes the port name and line settings,
' and SS232CRLSW_close takes no arguments. SS232CRLSW_unit_number fills in an id byte by
' reference, and the read, output and version calls take that id as their first argument.
Namespace SS_232C_RLSW

Module SS232CRLSW

    'Return Value Definitions
    Public Const RET_OK = 0
    ''' <summary>
    ''' RET_OK is zero and every failure code is negative, so a result below zero means the call
    ''' failed.
    ''' </summary>
    Public Const RET_ERR_OPEN = -1
    Public Const RET_ERR_SEND = -2
    Public Const RET_ERR_READ = -3
    Public Const RET_ERR_SET_COM_STATE = -4
    Public Const RET_ERR_TIMEOUT = -5
    Public Const RET_ERR_NO_DELIMITER = -6
    Public Const RET_ERR_BAUDRATE = -10
    Public Const RET_ERR_BYTE_SIZE = -11
    Public Const RET_ERR_PARITY = -12
    Public Const RET_ERR_STOP_BITS = -13
    Public Const RET_ERR_RCV_FORMAT = -14


    ''' <summary>
    ''' Because of the ".\" prefix, the library is looked up relative to the current working
    ''' directory, which may differ from the executable's folder.
    ''' </summary>
    Public Declare Function SS232CRLSW_open Lib ".\ss232Crlsw.dll" (ByVal com As String, _
                                                                  ByVal baudrate As UInt32, _
                                                                  ByVal byte_size As Byte, _
                                                                  ByVal parity As Byte, _
                                                                  ByVal stop_bits As Byte) As Integer

    Public Declare Sub SS232CRLSW_close Lib ".\ss232Crlsw.dll" ()

    Public Declare Function SS232CRLSW_unit_number Lib ".\ss232Crlsw.dll" (ByRef id As Byte) As Integer

    Public Declare Function SS232CRLSW_read_output_data Lib ".\ss232Crlsw.dll" (ByVal id As Byte, _
                                                                               ByRef data As Int16) As Integer

    Public Declare Function SS232CRLSW_get_version_number Lib ".\ss232Crlsw.dll" (ByVal id As Byte, _
                                                                                   ByVal title As System.Text.StringBuilder, _
                                                                                   ByVal length As Int32) As Integer

    Public Declare Function SS232CRLSW_output_data Lib ".\ss232Crlsw.dll" (ByVal id As Byte, _
                                                                           ByVal data As Int16) As Integer

    Public Enum Parity As Byte
        None = 0
        Odd = 1
        Even = 2
    End Enum

    Public Enum StopBit As Byte
        Bit1 = 0
        ''' <summary>
        ''' The values are byte codes, not counts: one stop bit is 0 and two stop bits is 2.
        ''' </summary>
        Bit2 = 2
    End Enum

End Module

End Namespace
