Option Strict On
Option Explicit On 

Namespace Integration
    ''' <summary>
    ''' These codes are stored as a transfer's state. LGenResultWriter.Write sets only
    ''' TransferStateSuccess or TransferStateFailed, and chooses Failed as soon as a result has one
    ''' error.
    ''' </summary>
    Public Class Constants
        ''' <summary>
        ''' The transfer to a DB has yet to be attempted
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TransferStateNotSent As String = "NS"

        ''' <summary>
        ''' The transfer to the DB has been attempted but no
        ''' response has been received. This may be recorded
        ''' at the end of transfer if an exception occurs whilst
        ''' awaiting a responce or the results have yet to be
        ''' processed.
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TransferStateSentNoResponse As String = "SNR"

        ''' <summary>
        ''' The transfer has been attempted but failed
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TransferStateFailed As String = "F"

        ''' <summary>
        ''' The transfer has been attempted and succeeded
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TransferStateSuccess As String = "S"
    End Class
End Namespace
