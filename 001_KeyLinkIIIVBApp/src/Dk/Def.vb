' Holds the shared numeric constants of the Dk namespace as public Const members of one class:
' status codes, where zero means success and 1 through 24 name distinct failure conditions,
' followed by buffer, version-string, list and size limits. Option Strict On means any narrowing
' conversion involving these values must be written explicitly.
Option Strict On
Option Explicit On
Namespace Dk
''' <summary>
''' Def has only Const members, so code reads them as Def.NAME without creating an instance.
''' </summary>
Public Class Def

    '==================================================================================================================
    '== error types 
    '==================================================================================================================
    Public Const DK_SUCCESS As Integer = 0
    ''' <summary>
    ''' The nonzero codes are consecutive integers from 1 to 24, so each value maps to exactly one
    ''' name; a new code should take the next free value, 25, to stay unique.
    ''' </summary>
    Public Const DK_ERROR_NO_HANDLE As Integer = 1
    Public Const DK_ERROR_PURGE_FAILURE As Integer = 2
    Public Const DK_ERROR_CONFIG_FAILURE As Integer = 3
    Public Const DK_ERROR_RESET_FAILURE As Integer = 4
    Public Const DK_ERROR_COMMAND_READ_FAILURE As Integer = 5
    Public Const DK_ERROR_COMMAND_WRITE_FAILURE As Integer = 6
    Public Const DK_ERROR_KEY_NOT_INSERTED As Integer = 7
    Public Const DK_ERROR_CLOSE_FAILURE As Integer = 8
    Public Const DK_COMMAND_RESPONSE_INVALID As Integer = 9
    Public Const DK_COMMAND_NOT_SUPPORTED As Integer = 10
    Public Const DK_ERROR_GETTING_ATR As Integer = 11
    Public Const DK_ERROR_WRITE_DISABLE_FAILURE As Integer = 12
    Public Const DK_ERROR_WRITE_ENABLE_FAILURE As Integer = 13
    Public Const DK_ERROR_MEMORY_INSUFFICIENT As Integer = 14
    Public Const DK_OLD_READER_NOT_SUPPORTED As Integer = 15
    Public Const DK_CHECK_SUM_ERROR As Integer = 16
    Public Const DK_KEY_REMOVED_IN_WRITE As Integer = 17
    Public Const DK_BAD_ADDRESS As Integer = 18
    Public Const DK_BAD_TRANSMISSION As Integer = 19
    Public Const DK_WRITE_PAGE_ERROR As Integer = 20
    Public Const DK_READ_PAGE_ERROR As Integer = 21
    Public Const DK_USB_DEVICE_NOT_DETECTED As Integer = 22
    Public Const DK_ERROR_BAD_PARAMETERS As Integer = 23
    Public Const DK_ERROR_FUNCTION_FAILURE As Integer = 24

    '==================================================================================================================
    '== definitions 
    '==================================================================================================================
    Public Const MAX_NUM_BUFFER_BYTES As Integer = 32
    Public Const VERSION_LENGTH As Integer = 16
    Public Const FW_VERSION_LENGTH As Integer = 256
    Public Const DLL_VERSION_LENGTH As Integer = 16
    Public Const NUM_KEY_CODE_COLUMNS As Integer = 6
    Public Const MAX_LIST_SIZE As Integer = 100
    Public Const MIN_LINE_LENGTH As Integer = 30
    Public Const CHUNK_SIZE As Integer = 2048
    Public Const KL_PRODUCT_NAME_SIZE As Integer = 28
    ''' <summary>
    ''' Unlike the Integer constants, this one is UInt32, so assigning it to an Integer under Option
    ''' Strict On needs an explicit conversion.
    ''' </summary>
    Public Const MIN_FIRMWARE_VERSION As UInt32 = 1057
End Class
End Namespace
