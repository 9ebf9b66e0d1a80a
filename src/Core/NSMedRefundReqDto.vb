Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>One medicine line of a refund request, taken from a line of a pharmacy bill.</summary>
    Public Class NSMedRefundReqDto
        ''' <summary>
        ''' ReqQty and ReqLse are the strips and loose units asked back; SaveMedRefundReq stores
        ''' them as MRN_QTY and MRN_LOOSE, which the BillLines query sums per bill line to lower
        ''' what stays open.
        ''' </summary>
        Public Property ReqQty As Integer
        Public Property ReqLse As Integer
        Public Property OU_CODE As String
        Public Property IT_CODE As String
        Public Property DOCNO As String
        Public Property DOCDT As Date
        Public Property DOCTYPE As String
        Public Property PRATE As Decimal
        Public Property PTYPE As String
        Public Property MRP As Decimal
        Public Property MTYPE As String
        Public Property STRIP As Integer
        Public Property ITC_SLNO As String
        Public Property BATCHNO As String
        Public Property EXPDATE As Date
        ''' <summary>
        ''' MRNAMT is stored as MRN_AMOUNT, the amount of the line asked back.
        ''' </summary>
        Public Property MRNAMT As Decimal
        Public Property PACK As Integer
        Public Property TX_CODE As String
        Public Property SALEPER As Decimal
        Public Property BMC_SLNO As String
        ''' <summary>
        ''' AVBQTY and AVBLSE are stored as given; GetMEDDetls works out what is open from the
        ''' request lines, not from these.
        ''' </summary>
        Public Property AVBQTY As Integer
        Public Property AVBLSE As Integer
        Public Property DO_CODE As String
    End Class
End Namespace
