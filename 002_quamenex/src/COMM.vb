' Declares the numeric command, sub-command and result codes as enums.
Option Strict Off
Option Explicit On
''' <summary>
''' Each nonzero value is a separate bit.
''' </summary>
Public Enum SUBCMD_CODE As Byte
    NULL_CODE = 0
    START_CODE = 1
    GET_CODE = 2
    NEXT_CODE = 4
    END_CODE = 8
End Enum

Public Enum CommandSequence As Integer
	RQLOGIN = 1
	''' <summary>
	''' Unnumbered members count up from 1, so RSCHKANO is 13, and inserting a member renumbers
	''' those after it.
	''' </summary>
	RSLOGIN
	RQLOGOUT
	RQCANDOWN
	RSCANDOWN
    RQVERINFO
	RSVERINFO
	RQGETFLIST
	RSGETFLIST
	RQGETFILE
	RSGETFILE
    RQCHKANO
    RSCHKANO
End Enum

Public Enum RESULT_CODE As Byte
    NULL_CODE = 0
    OK_CODE = 1
    CONT_CODE = 2
    DONE_CODE = 4
    INVALID_CODE = 100
    REFUSE_CODE = 101
    ERROR_CODE = 200
End Enum
