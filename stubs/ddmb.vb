' Stand-in for the hardware dongle driver that check.vb calls. No dongle is attached: DD32 answers
' with a non-zero code and leaves the block unanswered.
Public Module ddmb
    Public Structure DDBlock
        Public B1, B2, B3, B4 As Byte
        Public Func As Integer
        Public Rcode As Integer
        Public Flags As Integer
        Public RWLength As Integer
        Public SDSN As Integer
    End Structure

    Public DD As DDBlock

    Public Function DD32(ByRef block As DDBlock) As Integer
        Return 1
    End Function
End Module
