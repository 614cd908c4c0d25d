''' <summary>
''' Defines record layouts for register programming data and report data as plain classes of public
''' fields, together with the size constants those layouts use. Array fields are declared with an
''' upper bound of the constant minus one, so each holds exactly the constant's count of elements.
''' For instance, DESCRIPTOR(MAX_DESC - 1) gives 18 bytes at indices 0 to 17. Several records come
''' in paired forms marked _230 or _900, which differ in array lengths, field widths or an added
''' filler. The classes have no methods, and fields of class type or unsized array type start as
''' Nothing until some code assigns them.
''' </summary>
Module ERfile

#Region "ER Program File Structure define"
    ''' <summary>
    ''' Descriptor lengths are 18 bytes for full names and 12 for short ones. Logo lines are 32 or
    ''' 24 bytes, and MAX_EJ_DESC lines are 32.
    ''' </summary>
    Public Const MAX_DESC As Integer = 18
    Public Const MAX_DESC_SHORT As Integer = 12
    Public Const MAX_LOGO_DESC As Integer = 32
    Public Const MAX_LOGO_DESC_SHORT As Integer = 24
    Public Const MAX_EJ_DESC As Integer = 32
    Public Const MAX_LK_GRP As Integer = 3
    Public Const MAX_PLU_PRI As Integer = 2
    Public Const MAX_TAX As Integer = 4
    Public Const MAX_LOGO_INDEX As Integer = 22
    ''' <summary>
    ''' Several limits come in base, _230 and _900 forms with different counts. Financial report
    ''' indexes are 85, 76 and 100, and clerk report indexes are 70, 13 and 71.
    ''' </summary>
    Public Const MAX_FIN_RPT_INDEX As Integer = 85
    Public Const MAX_FIN_RPT_INDEX_230 As Integer = 76
    Public Const MAX_FIN_RPT_INDEX_900 As Integer = 100
    Public Const MAX_CLK_RPT_INDEX As Integer = 70
    Public Const MAX_CLK_RPT_INDEX_230 As Integer = 13
    Public Const MAX_CLK_RPT_INDEX_900 As Integer = 71
    Public Const MAX_USED_FUNC_KEY As Integer = 90
    Public Const MAX_USED_FUNC_KEY_230 As Integer = 140
    Public Const MAX_KEY_LOOK As Integer = 16
    Public Const MAX_NLU As Integer = 120
    Public Const MAX_NLU_900 As Integer = 300
    Public Const MAX_TARE As Integer = 5
    Public Const MAX_STROKE As Integer = 50
    Public Const MAX_COM_PORT As Integer = 2
    Public Const MAX_COM_PORT_900 As Integer = 4
    Public Const MAX_COM_OPTION As Integer = 15
    Public Const MAX_KEYBOARD As Integer = 160
    Public Const MAX_BASIC_REPORT_LENGTH As Integer = 12


#End Region

#Region "ER Program File Structure"

    ''' <summary>
    ''' PLU record. Its code is carried as two UInteger halves, PLU_CODE_H and PLU_CODE_L, and the
    ''' linked code LK_PLU_CODE_H/L is split the same way. LK_GRP holds 3 bytes and PRICE holds 2
    ''' Integer entries.
    ''' </summary>
    Class S_PLU
        Public PLU_CODE_H As UInteger
        Public PLU_CODE_L As UInteger
        Public DESCRIPTOR(MAX_DESC - 1) As Byte
        Public FILLER As Byte
        Public LK_GRP(MAX_LK_GRP - 1) As Byte
        Public STATUS1 As Byte
        Public STATUS2 As Byte
        Public STATUS3 As Byte
        Public STATUS4 As Byte
        Public TARE As Byte
        Public LK_PLU_CODE_H As UInteger
        Public LK_PLU_CODE_L As UInteger
        Public MAM As Byte
        Public PRICE(MAX_PLU_PRI - 1) As Integer

    End Class


    Class S_GROUP
        Public DESCRIPTOR(MAX_DESC - 1) As Byte
        Public FILLER As Byte
        Public STATUS1 As Byte
        Public STATUS2 As Byte
        Public STATUS3 As Byte
        Public STATUS4 As Byte

    End Class

    Class S_TAX
        Public DESCRIPTOR(MAX_DESC - 1) As Byte
        ''' <summary>
        ''' FILLER places 138 bytes between the descriptor and TaxRate, so this record is far larger
        ''' than its few named fields.
        ''' </summary>
        Public FILLER(138 - 1) As Byte
        Public TaxRate As UInteger
        Public STATUS1 As Byte

    End Class

    Class S_FUNCTIONKEY
        Public DESCRIPTOR(MAX_DESC - 1) As Byte
        Public HALO As Integer
        Public STATUS1 As Byte
        Public STATUS2 As Byte
        Public STATUS3 As Byte
        Public STATUS4 As Byte
        Public STATUS5 As Byte

    End Class

    Class S_CASHIER
        Public DESCRIPTOR(MAX_DESC - 1) As Byte
        Public FILLER1 As Byte
        Public PASSWORD As UInteger
        Public DALASKEY(8 - 1) As Byte
        Public TRAIN_CLK As Byte
        Public DRAWER As Byte

    End Class

    Class S_LOGO
        ''' <summary>
        ''' Unlike the other records, LOGODESC has no declared size. It is Nothing until code
        ''' assigns an array, and its length is whatever that array has.
        ''' </summary>
        Public LOGODESC() As Byte
    End Class

    Class S_STOCK
        Public PLU_CODE_H As UInteger
        Public PLU_CODE_L As UInteger
        Public COUNT As Integer
    End Class

    Class S_MACRO
        ''' <summary>
        ''' S_MACRO and S_MACRO_230 both hold 50 entries per array. The _230 form widens REL_CODE
        ''' from Byte to UShort, so relative codes above 255 fit only there.
        ''' </summary>
        Public ABS_CODE(MAX_STROKE - 1) As Byte
        Public REL_CODE(MAX_STROKE - 1) As Byte
    End Class

    Class S_MACRO_230
        Public ABS_CODE(MAX_STROKE - 1) As Byte
        Public REL_CODE(MAX_STROKE - 1) As UShort
    End Class

    Class S_NLU
        Public PLU_CODE_H As UInteger
        Public PLU_CODE_L As UInteger
    End Class


    Class S_MISC
        ''' <summary>
        ''' NLU holds 120 references to S_NLU. Creating S_MISC leaves every element Nothing, so each
        ''' needs New S_NLU before its fields are written.
        ''' </summary>
        Public NLU(MAX_NLU - 1) As S_NLU
        Public Tare(MAX_TARE - 1) As UInteger
        Public DrawerLimit As UInteger
        Public MachineNumber As UInteger
        Public ChequeChangeLimit As UInteger
        Public EFT_Password(2 - 1) As UInteger     'Credit Card and Debit Card
        Public COM_Option(30 - 1) As Byte
        Public PGM_Key(MAX_KEYBOARD - 1) As Byte
        Public PGM_Date As UInteger
        Public PGM_Time As UInteger
    End Class

    Class S_MISC_230
        ''' <summary>
        ''' Compared with S_MISC, this form grows NLU to MAX_NLU_900 (300 entries), EFT_Password to
        ''' 4 and COM_Option to 60. It also widens PGM_Key entries to UShort and adds FILLER1 before
        ''' the date and time.
        ''' </summary>
        Public NLU(MAX_NLU_900 - 1) As S_NLU
        Public Tare(MAX_TARE - 1) As UInteger
        Public DrawerLimit As UInteger
        Public MachineNumber As UInteger
        Public ChequeChangeLimit As UInteger
        Public EFT_Password(4 - 1) As UInteger
        Public COM_Option(60 - 1) As Byte
        Public PGM_Key(MAX_KEYBOARD - 1) As UShort
        Public FILLER1 As UInteger
        Public PGM_Date As UInteger
        Public PGM_Time As UInteger
    End Class

    Class S_MAM
        Public DESCRIPTOR(MAX_DESC - 1) As Byte
        Public FILLER1 As Byte
        Public COUNT As UShort
        Public AMOUNT As UInteger
    End Class

    Class S_MAM_900
        Public DESCRIPTOR(MAX_DESC - 1) As Byte
        Public FILLER1 As Byte
        ''' <summary>
        ''' S_MAM_900 narrows COUNT to a Byte (0 to 255) and AMOUNT to a UShort (0 to 65535),
        ''' against UShort and UInteger in S_MAM.
        ''' </summary>
        Public COUNT As Byte
        Public AMOUNT As UShort
    End Class

    Class S_MEM_ALLOC
        Public PLU_NUMBER As UInteger
        Public CLERK_NUMBER As UInteger
        Public GROUP_NUMBER As UInteger
        Public CHECK_NUMBER As UInteger
        Public CHECK_LINE As UInteger
        Public CHECK_TYPE As UInteger
        Public PRICE_LEVEL As UInteger
        Public MIX_MATCH_NUMBER As UInteger
        Public EJ_NUMBER As UInteger
        Public TOTAL_MEMORY As UInteger
        Public USED_MEMORY As UInteger
    End Class

    Class S_MODEL
        ''' <summary>
        ''' DESCRIPTOR is 10 bytes and VERSION is 15 bytes (MAX_COM_OPTION). Both are fixed-length
        ''' byte buffers rather than strings.
        ''' </summary>
        Public DESCRIPTOR(10 - 1) As Byte
        Public VERSION(MAX_COM_OPTION - 1) As Byte
    End Class

#End Region

#Region "ER20 Report File Structure"

    Class S_BASIC_REPORT
        ''' <summary>
        ''' Report figures keep a count plus an amount split into signed high and low Integer
        ''' halves. This class does not define how the two halves combine.
        ''' </summary>
        Public COUNT As Integer
        Public AMOUNT_H As Integer
        Public AMOUNT_L As Integer
    End Class

    Class S_PLU_REPORT
        Public DESCRIPTOR(MAX_DESC - 1) As Byte
        Public PLU_CODE_H As UInteger
        Public PLU_CODE_L As UInteger
        ''' <summary>
        ''' BASIC_REPORT is a single reference that starts as Nothing, so a new S_PLU_REPORT needs
        ''' New S_BASIC_REPORT before any totals are stored.
        ''' </summary>
        Public BASIC_REPORT As S_BASIC_REPORT
    End Class

    Class S_CLK_REPORT
        Public DESCRIPTOR(MAX_DESC - 1) As Byte
        ''' <summary>
        ''' Clerk report rows are sized by MAX_CLK_RPT_INDEX_900, giving 71 entries at indices 0 to
        ''' 70, which is the largest of the three clerk limits. Each element starts as Nothing.
        ''' </summary>
        Public BASIC_REPORT(MAX_CLK_RPT_INDEX_900 - 1) As S_BASIC_REPORT
    End Class

    Class S_GROUP_REPORT
        Public DESCRIPTOR(MAX_DESC - 1) As Byte
        Public BASIC_REPORT As S_BASIC_REPORT
    End Class

    Class S_STOCK_REPORT
        Public DESCRIPTOR(MAX_DESC - 1) As Byte
        Public PLU_CODE_H As UInteger
        Public PLU_CODE_L As UInteger
        Public COUNT As Integer
    End Class

    Class S_OPEN_TABLE
        Public DESCRIPTOR(MAX_DESC - 1) As Byte
        Public CHECK As UInteger
        ''' <summary>
        ''' CLERK is a single Byte, so clerk numbers here range from 0 to 255, while TABLE as a
        ''' UShort allows 0 to 65535.
        ''' </summary>
        Public CLERK As Byte
        Public AMOUNT As Integer
        Public TABLE As UShort
    End Class

    Class S_EJ
        ''' <summary>
        ''' These lines use the 32-byte MAX_EJ_DESC rather than the 18-byte descriptor of the other
        ''' records.
        ''' </summary>
        Public DESCRIPTOR(MAX_EJ_DESC - 1) As Byte
        Public STATUS1 As Byte
        Public STATUS2 As Byte
        Public STATUS3 As Byte
    End Class

    Class S_NF_PLU_REPORT
        ''' <summary>
        ''' Carries the same descriptor and split code fields as S_PLU_REPORT but has no totals.
        ''' </summary>
        Public DESCRIPTOR(MAX_DESC - 1) As Byte
        Public PLU_CODE_H As UInteger
        Public PLU_CODE_L As UInteger
    End Class

#End Region

End Module
