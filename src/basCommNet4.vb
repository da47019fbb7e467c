''' <summary>
''' Helpers for a wait that keeps the UI responsive and a URL decode that falls back to the raw
''' input.
''' </summary>
Module basCommNet4
    Public Sub pSleepDoEvents( _
        ByVal mSec As Long)
        Dim lngIdx As Long
        ' Rounds up to 10 ms slices: mSec 25 sleeps three times, and 0 or less returns at once.
        For lngIdx = 0 To mSec - 1 Step 10
            Threading.Thread.Sleep(10)
            Application.DoEvents()
        Next
    End Sub

    Public Function pURLDecode(ByVal strIn As String) As String
        'URLデコード

        pURLDecode = strIn

        Try

            pURLDecode = System.Net.WebUtility.UrlDecode(strIn)

        Catch ex As Exception
        Finally
        End Try

    End Function

End Module
