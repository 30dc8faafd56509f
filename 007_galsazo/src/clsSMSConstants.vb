''' <summary>
''' Holds integer codes for the library's calls as public instance fields, not constants or shared
''' members, so code must create an instance to read one, and nothing marks them read-only. The
''' result codes below are grouped by range: 0 success, 1 to 3 licensing, 10 to 33 request data, the
''' 40s receiving, the 50s modem replies, the 60s UCP exchanges, the 70s TAP exchanges, 100 to 113
''' port communication and 200 to 202 TAPI.
''' </summary>
Public Class clsSMSConstants
    ' Definitions for ASMSLib.dll
    Public asUNICODE_OFF As Integer = 0
    ''' <summary>
    ''' The Unicode switch is a pair: 0 turns it off and 1 turns it on; no other value is defined
    ''' here.
    ''' </summary>
    Public asUNICODE_ON As Integer = 1

    ''' <summary>
    ''' The value groups overlap, so a raw integer only has meaning beside the parameter it is
    ''' passed for. For example, 1 is asMESSAGE_PROVIDER here, asPROVIDER_TYPE_TAP_DEFAULT among the
    ''' provider types and asDATAFORMAT_8N1 among the data formats.
    ''' </summary>
    Public asMESSAGE_GSM As Integer = 0
    Public asMESSAGE_PROVIDER As Integer = 1
    Public asMESSAGE_PAGER As Integer = 2

    ''' <summary>
    ''' 0 is the only UCP choice. Values 1 to 3 are TAP variants told apart by the suffix after
    ''' TAP_, with DEFAULT at 1.
    ''' </summary>
    Public asPROVIDER_TYPE_UCP As Integer = 0
    Public asPROVIDER_TYPE_TAP_DEFAULT As Integer = 1
    Public asPROVIDER_TYPE_TAP_NOLF As Integer = 2
    Public asPROVIDER_TYPE_TAP_NOEOT As Integer = 3

    ''' <summary>
    ''' 0 leaves the data format at its default, while 1 and 2 pick one of the two named formats.
    ''' </summary>
    Public asDATAFORMAT_DEFAULT As Integer = 0
    Public asDATAFORMAT_8N1 As Integer = 1
    Public asDATAFORMAT_7E1 As Integer = 2

    ' Errors related to ASMS Object 
    Public asERR_SUCCESS As Integer = 0
    ' operation was successful
    Public asERR_EVALUATIONEXPIRED As Integer = 1
    ' evaluation period expired
    Public asERR_INVALIDLICENSE As Integer = 2
    ' invalid license information
    Public asERR_RECEIVENOTLICENSED As Integer = 3
    ' library not licensed to receive messages

    Public asERR_INVALIDPROVIDER As Integer = 10
    ' invalid provider
    Public asERR_INVALIDSENDER As Integer = 30
    ' invalid sender
    Public asERR_INVALIDRECIPIENT As Integer = 31
    ' invalid destination number
    Public asERR_INVALIDMESSAGE As Integer = 32
    ' invalid message data
    Public asERR_MESSAGETOOLONG As Integer = 33
    ' message too long

    Public asERR_ISRECEIVING As Integer = 40
    ' cannot initiate receiving (already receiving)
    Public asERR_CANTRECEIVE As Integer = 41
    ' cannot receive

    Public asERR_MODEMRESPONSE_NONE As Integer = 50
    ' No response from modem
    Public asERR_MODEMRESPONSE_UNEXPECTED As Integer = 51
    ' Modem responded in unexpected ways
    Public asERR_MODEMRESPONSE_ERROR As Integer = 52
    ' Modem responded with error
    Public asERR_MODEMRESPONSE_NODIALTONE As Integer = 53
    ' No dial tone
    Public asERR_MODEMRESPONSE_NOCARRIER As Integer = 54
    ' No carrier
    Public asERR_MODEMRESPONSE_NOANSWER As Integer = 55
    ' No answer
    Public asERR_MODEMRESPONSE_BUSY As Integer = 56
    ' Busy

    ' Errors related to UCP exchanges
    Public asERR_UCP_INVALIDPROVIDER As Integer = 60
    ' provider not supported
    Public asERR_UCP_NORESPONSEFROMPROVIDER As Integer = 61
    ' provider is not responding
    Public asERR_UCP_PROVIDERSYNTAXERROR As Integer = 62
    ' syntax error detected by provider
    Public asERR_UCP_PROVIDERNACK As Integer = 63
    ' provider sent a NACK response (generic failure)

    ' Errors related to TAP level 2 exchanges
    Public asERR_TAPPHACEC_IDENTIFACKFAILED As Integer = 70
    ' provider did not acknowledge identification
    Public asERR_TAPPHASEC_INVALIDPAGERNUMBER As Integer = 71
    ' provider rejected the pager number
    Public asERR_TAPPHASEC_NOMESSAGETOTHISPAGE As Integer = 72
    ' provider accepted pager number and rejected the transaction
    Public asERR_TAPPHASEC_INVALIDMESSAGE As Integer = 73
    ' provider rejected the message
    Public asERR_TAPPHASEC_TRANSACTIONACKNOTRECEIVED As Integer = 74
    ' provider never issued the transaction ACK or NAK
    ' Communication errors (they use a typical errno number)
    Public asCOMMERR_GENERICERROR As Integer = 100
    ' generic error
    Public asCOMMERR_INVALIDPARAM As Integer = 101
    ' invalid parameter
    Public asCOMMERR_INVALIDPORT As Integer = 102
    ' invalid port number
    Public asCOMMERR_PORTALREADYOPENED As Integer = 103
    ' port already opened
    Public asCOMMERR_OPENPORTFAILED As Integer = 104
    ' open port failed
    Public asCOMMERR_INITIALIZEPORTFAILED As Integer = 105
    ' initialize port failed
    Public asCOMMERR_WRITEPORTFAILED As Integer = 106
    ' write port failed
    Public asCOMMERR_WRITEPORTDIRECTFAILED As Integer = 107
    ' write port failed (direct-written block)
    Public asCOMMERR_READPORTFAILED As Integer = 108
    ' read port failed
    Public asCOMMERR_GETCOMSTATEFAILED As Integer = 109
    ' get COM state failed
    Public asCOMMERR_SETCOMSTATEFAILED As Integer = 110
    ' set COM state failed
    Public asCOMMERR_PURGECOMFAILED As Integer = 111
    ' purge COM failed
    Public asCOMMERR_TIMEOUT As Integer = 112
    ' timeout
    Public asCOMMERR_COMMANDNOTSUPPORTED As Integer = 113
    ' command not supported
    ' TAPI errors
    Public asTAPIERR_CANTINITIALIZE As Integer = 200
    ' can’t initialize TAPI
    Public asTAPIERR_CANTSELECTDEVICE As Integer = 201
    ' can’t select TAPI device
    Public asTAPIERR_CANTOPENDEVICE As Integer = 202
    ' can’t open TAPI device
End Class
