''' <summary>
''' Holds the shared constants of the register link: ASCII framing bytes, a family of
''' negative-acknowledge codes, packet type numbers, function and report selector numbers, and
''' integer result codes. The module has no methods and no state. Every value is a compile-time
''' constant, so changing a number changes it for every user of the module at once.
''' </summary>
Module CommonLib
#Region "Common Constant Defination"
    ''' <summary>
    ''' STX, ETX, ACK, LF, CR and DLE carry their standard ASCII control-code values, which are 2,
    ''' 3, 6, 10, 13 and 16.
    ''' </summary>
    Public Const STX As Byte = &H2
    Public Const ETX As Byte = &H3
    Public Const ACK As Byte = &H6
    Public Const LF As Byte = &HA
    Public Const CR As Byte = &HD
    Public Const DLE As Byte = &H10
    '-------------------------------------------------------------------------------------------
    Public Const NAK As Byte = &H15            'reserved for checksum failure
    ''' <summary>
    ''' The NAK variants keep the low nibble at 5 and step the high nibble by one. &amp;H15,
    ''' &amp;H25, &amp;H35, &amp;H45 and &amp;H55 are 21, 37, 53, 69 and 85, so all five stay
    ''' distinct.
    ''' </summary>
    Public Const PACKET_NAK As Byte = &H25     'invalid count of data bytes / PLU exceed limitation
    Public Const TIMEOUT_NAK As Byte = &H35    'Busy with other task(no answer  from cash register,reserving)
    Public Const CRC_NAK As Byte = &H45        'Checksum verify error
    Public Const DATA_NAK As Byte = &H55       'Data value exceed limitation /size of item is different
    '-------------------------------------------------------------------------------------------
    Public Const MAX_DATA As Integer = 4096
    Public Const MAX_RETRY As Integer = 3
#End Region

#Region "Common Packet Define"
    ''' <summary>
    ''' Packet numbers are grouped in tens: the four polls take 10 to 13, then 20, 30 and so on up
    ''' to 80, with ONLINE set apart at 99. They are Byte constants, so any added value must stay
    ''' within 0 to 255.
    ''' </summary>
    Public Const X1_POLL As Byte = 10
    Public Const X2_POLL As Byte = 11
    Public Const Z1_POLL As Byte = 12
    Public Const Z2_POLL As Byte = 13
    Public Const PGM_DOWN As Byte = 20
    Public Const PGM_UP As Byte = 30
    Public Const FLASH As Byte = 40
    Public Const BATCH_COMM As Byte = 60
    Public Const MODEM_COMM As Byte = 70
    Public Const CONVERT_RPT As Byte = 80
    Public Const ONLINE As Byte = 99
#End Region

#Region "The Command Parameter of Common Packet Define"
    '----------------------
    '       FUNCTION
    '----------------------
    Public Const F_PLU As Byte = 0
    ''' <summary>
    ''' Function selectors start at F_PLU = 0 and run without gaps up to F_MOD = 15, giving sixteen
    ''' distinct values.
    ''' </summary>
    Public Const F_GRP As Byte = 1
    Public Const F_TAX As Byte = 2
    Public Const F_SYS As Byte = 3
    Public Const F_PRN As Byte = 4
    Public Const F_FUN As Byte = 5
    Public Const F_CLK As Byte = 6
    Public Const F_LOG As Byte = 7
    Public Const F_FRL As Byte = 8
    Public Const F_CRL As Byte = 9
    Public Const F_STK As Byte = 10
    Public Const F_MAC As Byte = 11
    Public Const F_MIX As Byte = 12
    Public Const F_MAM As Byte = 13
    Public Const F_INF As Byte = 14
    Public Const F_MOD As Byte = 15
    '----------------------
    '      REPORT
    '----------------------
    Public Const R_FIN As Byte = 0
    Public Const R_TIM As Byte = 1
    Public Const R_PLU As Byte = 2
    Public Const R_CLK As Byte = 3
    Public Const R_GRP As Byte = 4
    Public Const R_DAY As Byte = 5
    Public Const R_STK As Byte = 6
    Public Const R_EJ As Byte = 7
    Public Const R_TAB As Byte = 8
    ''' <summary>
    ''' Report selectors run 0 to 8, skip 9, and resume at 10 and 11. Because both the R_ and F_
    ''' sets start at 0, a selector value alone does not say which set it came from.
    ''' </summary>
    Public Const R_NF_PLU As Byte = 10
    Public Const R_DRAW As Byte = 11
#End Region

    ''' <summary>
    ''' SUCCESS is 0 and every error code is negative, counting down from -1 to -15, so any result
    ''' below zero marks a failure.
    ''' </summary>
    Public Const SUCCESS As Integer = 0
    ''' <summary>
    ''' _E_START holds the same value as _E_BAD_ARGUE, the first of the error codes.
    ''' </summary>
    Public Const _E_START As Integer = -1
    Public Const _E_BAD_ARGUE As Integer = -1
    Public Const _E_FILE_OPEN As Integer = -2
    Public Const _E_FILE_INFO As Integer = -3
    Public Const _E_FILE_SIZE As Integer = -4
    Public Const _E_FILE_CONV As Integer = -5
    Public Const _E_FILE_WRITE As Integer = -6
    Public Const _E_UNKNOWN_COMM As Integer = -7
    Public Const _E_TIMEOUT As Integer = -8
    Public Const _E_ECR_NAK As Integer = -9
    Public Const _E_PACKET_SIZE As Integer = -10
    Public Const _E_PACKET_NO As Integer = -11
    Public Const _E_BAD_CRC As Integer = -12
    Public Const _E_BUSY As Integer = -13
    Public Const _E_PPOL As Integer = -14
    Public Const _E_PPOL_COL As Integer = -15

End Module
