Option Explicit On
Imports System
Public Enum UpdaterMsgCode As Short
    eLoginMsg = &H1
    eRequestFile = &H2
    eFileUpdate = &H3
End Enum

Public Enum AppTypeCode
    BeyondProtocol = 0
    StarAlliances = 1
End Enum

Public Module GlobalVars
    Public goFrmMain As frmMain
    Public Function GetLocaleSpecificDT(ByVal sUSBased As String) As Date
        'One problem with the date system is that different countries/locales have different
        'time formats.  Being that the US format is accepteed as the norm for programming
        'we have to get creative when dealing with other locales.  We find out the short date
        'order of the current user, then rebuild the string in that order.
        Dim dtReturn As Date
        Dim lPos1 As Integer
        Dim lPos2 As Integer
        Dim sMonth As String
        Dim sDay As String
        Dim sYear As String
        Dim sTime As String
        Dim sDateTest As String
        Dim dDateTest As Date
        Dim lTestDay As Integer

        ' These splits run outside the Try, so text without two slashes or a full year throws to
        ' the caller.
        lPos1 = sUSBased.IndexOf("/"c)
        lPos2 = sUSBased.IndexOf("/"c, lPos1 + 1)
        sMonth = sUSBased.Substring(0, lPos1)
        sDay = sUSBased.Substring(lPos1 + 1, lPos2 - lPos1 - 1)
        ' Assumes a four-digit year, and the time is whatever follows it. Example: "3/14/2012
        ' 10:05:00 PM" gives month 3, day 14, year 2012 and time "10:05:00 PM".
        sYear = sUSBased.Substring(lPos2 + 1, 4)
        sTime = sUSBased.Substring(lPos2 + 5).Trim()
        Try
            'We have the date parts
            'Let's test to see what the current users format is for Short Date
            dDateTest = CDate("January 5, 2012") 'date numbers picked because they work for all formats
            ' Dots and dashes become slashes so every locale's short date splits on the same
            ' separator.
            sDateTest = dDateTest.ToShortDateString.Replace(".", "/").Replace("-", "/")
            ' Val reads only the leading digits, so the first field of the test date yields 1 for
            ' month, 5 for day or 2012 for year.
            lTestDay = Val(sDateTest) '*should* give us "1" for US format (e.g., M/D/Y)
            If lTestDay = 1 Then
                'Month first
                '^^ also works for most asian countries
                'Make this systematic, just in case of leading codes
                lPos1 = sDateTest.IndexOf("/"c)
                If lPos1 <> -1 Then
                    sDateTest = sDateTest.Substring(lPos1 + 1)
                Else
                    sDateTest = sDateTest.Substring(2)
                End If
                lTestDay = Val(sDateTest)
                If lTestDay = 5 Then
                    'M/D/Y format
                    dtReturn = CDate(sMonth & "/" & sDay & "/" & sYear & " " & sTime)
                Else
                    'M/Y/D format
                    dtReturn = CDate(sMonth & "/" & sYear & "/" & sDay & " " & sTime)
                End If
            ElseIf lTestDay = 5 Then
                'Day first
                'Make this systematic, just in case of leading codes
                lPos1 = sDateTest.IndexOf("/"c)
                If lPos1 <> -1 Then
                    sDateTest = sDateTest.Substring(lPos1 + 1)
                Else
                    sDateTest = sDateTest.Substring(3)
                End If
                lTestDay = Val(sDateTest)
                If lTestDay = 1 Then
                    'D/M/Y format
                    dtReturn = CDate(sDay & "/" & sMonth & "/" & sYear & " " & sTime)
                Else
                    'D/Y/M format
                    dtReturn = CDate(sDay & "/" & sYear & "/" & sMonth & " " & sTime)
                End If
            Else
                'Must be year first
                'Make this systematic, just in case of leading codes
                lPos1 = sDateTest.IndexOf("/"c)
                If lPos1 <> -1 Then
                    sDateTest = sDateTest.Substring(lPos1 + 1)
                Else
                    sDateTest = sDateTest.Substring(5)
                End If
                lTestDay = Val(sDateTest)
                If lTestDay = 1 Then
                    'Y/M/D format
                    dtReturn = CDate(sYear & "/" & sMonth & "/" & sDay & " " & sTime)
                Else
                    'Y/D/M format
                    dtReturn = CDate(sYear & "/" & sDay & "/" & sMonth & " " & sTime)
                End If
            End If
        Catch ex As Exception
            frmMain.AddTextLine("GetLocaleSpecificDT: " & ex.Message)
            Try
                ' Falls back to a plain current-culture parse. If that fails too, the default Date
                ' of 1/1/0001 is returned.
                dtReturn = CDate(sUSBased)
            Catch
            End Try
        End Try

        Return dtReturn
    End Function


    Public Sub SetFileDateTime(ByVal sDate As String, ByVal sFilename As String)
        Dim mFileInfo As System.IO.FileInfo
        ' Unparsable text still stamps the file, with the default Date.
        Dim DateObject As DateTime = GetLocaleSpecificDT(sDate)
        mFileInfo = New System.IO.FileInfo(sFilename)
        mFileInfo.CreationTime = DateObject
        mFileInfo.LastAccessTime = DateObject
        mFileInfo.LastWriteTime = DateObject
    End Sub

    Public Function Exists(ByVal sFilename As String) As Boolean
        Dim bSuccess As Boolean
        ' Blank or whitespace-only names count as missing without calling Dir.
        If Len(Trim$(sFilename)) = 0 Then
            bSuccess = False
        Else
            On Error Resume Next
            ' Dir returns an empty string when nothing matches. Errors such as an invalid path are
            ' caught through Err.Number instead of being raised.
            sFilename = Dir(sFilename, vbDirectory Or vbArchive Or vbReadOnly Or vbSystem Or vbHidden Or vbVolume)
            bSuccess = (Err.Number = 0) And (Len(sFilename) > 0)
        End If

        Exists = bSuccess
    End Function
End Module
