''' <summary>
''' Calls ddmb.DD32 after setting DD's fixed bytes, zero Func, Flags and RWLength, and Rcode -1. A
''' nonzero result, an SDSN other than 11584 or a nonzero Rcode stops the program via End, so
''' ProtCheck only returns 0.
''' </summary>
Module check

    Function ProtCheck() As Integer

        Dim rc As Integer

        ddmb.DD.B1 = &H44
        ddmb.DD.B2 = &H44
        ddmb.DD.B3 = &H4D
        ddmb.DD.B4 = &H42

        ddmb.DD.Func = 0
        ddmb.DD.Rcode = -1
        ddmb.DD.Flags = 0
        ddmb.DD.RWLength = 0

        rc = ddmb.DD32(ddmb.DD)

        If rc = &H47 Then
            ProtCheck = &H47
            End
        End If

        If rc Then
            ProtCheck = rc
            End
        End If

        If (ddmb.DD.SDSN <> 11584) Then
            ProtCheck = -1
            End
        End If

        If (ddmb.DD.Rcode <> 0) Then
            ProtCheck = -1
            End
        End If

        ProtCheck = 0

    End Function


End Module
