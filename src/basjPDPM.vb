Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Module basjPDPM

    <DllImport("SnfPdpm.dll", EntryPoint:="_pdpmgrouper@12", _
        CharSet:=CharSet.Ansi, SetLastError:=True, _
        CallingConvention:=CallingConvention.StdCall)> _
        Public Function PDPMGrouper(<MarshalAs(UnmanagedType.LPStr)> ByVal sCYVATRARecord As String, _
                                     ByRef sOutRecord As IntPtr, _
                                     ByRef ierrorcode As Integer _
                                   ) As Integer
    End Function

    ''' <summary>
    ''' Writes errorcode, HIPPSCode and HIPPSVersionCode onto the passed item and returns a status
    ''' text.
    ''' </summary>
    Public Function do_snfpdpm(ByRef PDPMGrouperItem As MINERA.clsPDPM) As String

        'Initialize local variables
        Dim sCodeCall As String
        Dim iErrorCode As Int32
        Dim iGroupOutVersion As Int32 'not needed for PDPM
        Dim sGrouperResponseMessage As IntPtr
        Dim strOutput As String
        Dim sVersionCodeOut As Object : sVersionCodeOut = New System.Text.StringBuilder(6)

        Dim sCYVATRARecord As String
        sCodeCall = "starting call"


        sCYVATRARecord = PDPMGrouperItem.mdsrecord
        Try
            iGroupOutVersion = PDPMGrouper(sCYVATRARecord, sGrouperResponseMessage, iErrorCode)

            ' A zero pointer yields Nothing here, so the Substring calls below throw and the item
            ' gets "ERROR".
            strOutput = Marshal.PtrToStringAnsi(sGrouperResponseMessage)
            sGrouperResponseMessage = IntPtr.Zero


            sCodeCall = "call completed"

            'Send output variable back to the calling application

            'Error returned - Error code taken from version of HIPPS Calculator from LTCH as follows
            'OK (0) - No Error
            'Length not In Range (1) - Field length is not the expected length for this field
            'Invalid Units (2) - Contains invalid characters for this field.  For numerical fields, may only contain the digits zero through nine.  If a negative sign should be allowed, it should be located in the first position of the field.
            'invalid Length (3)

            'Work out what the record version numbers are based upon thes data passed back
            'need to alter where output is taken frmo dependent upon assessment type


            ' Choose appropriate string blocks
            PDPMGrouperItem.errorcode = iErrorCode
            ' Review output must hold at least 3085 characters (3079 + 6), initial output at least
            ' 1356 (1350 + 6), or Substring throws into the Catch.
            If PDPMGrouperItem.Review_Assessment Then ' If ReviewAssessment then take HIPPS code and version from the review assessment
                ' Take the result from the end of input cyvatra record (review)
                PDPMGrouperItem.HIPPSCode = strOutput.Substring(3072, 5)
                PDPMGrouperItem.HIPPSVersionCode = strOutput.Substring(3079, 6)
            Else
                ' Take the result form the 6 digit record (Initial)
                PDPMGrouperItem.HIPPSCode = strOutput.Substring(1343, 5)
                PDPMGrouperItem.HIPPSVersionCode = strOutput.Substring(1350, 6)
            End If

        Catch ex As Exception
            sCodeCall = "call failed: " & ex.Message & ", Error Code: " & iErrorCode
            MsgBox("PDPM Error:" & sCodeCall)

            ' Set again here so the caller sees the native code even when reading the output
            ' failed.
            PDPMGrouperItem.errorcode = iErrorCode
            PDPMGrouperItem.HIPPSCode = "ERROR"

        End Try

        strOutput = Nothing

        ' "call completed" is returned only when both code and version were read.
        Return sCodeCall


    End Function


End Module
