' Wraps a native licence-protection library shipped as a 32-bit and a 64-bit DLL, and adds helpers
' around its results. Each CM_ wrapper checks IntPtr.Size at call time and forwards to the
' matching Declare, so callers never choose a DLL themselves. CM_CheckProtection and
' CM_GetExpiryDate also set Form1.blCMCheck, which lets the form see that a check has run. The
' other helpers cut null-terminated buffers, compare an MD5 digest of the 32-bit DLL against fixed
' fragments, turn return codes into a message box, and read the licence number from an ini file
' under the common application data folder.
Imports System.Windows.Forms
Imports System.IO
Imports System.Security.Cryptography

Module MicrocosmAPI

    ' CO_ProtStatus CM_CheckProtection(int *pOptions); //bits for options are in corelich.h
    Private Const ForceWebAccess As Short = 1
    Private Const NoExecCheck As Short = 2
    Private Const NoExpiryCheck As Short = 4
    Private Const NoNewNetUser As Short = 8

    ''' <summary>
    ''' 32-bit entry points; each one shares its native name, through Alias, with a 64-bit Declare
    ''' below and differs only in the DLL it loads.
    ''' </summary>
    Declare Function CM_CheckProtection32 Lib "vlcproc.dll" Alias "CM_CheckProtection" (ByVal Options As Integer) As Integer
    Declare Function CM_GetDid32 Lib "vlcproc.dll" Alias "CM_GetDid" (ByRef did As String) As Integer
    Declare Function CM_GetExpiryDate32 Lib "vlcproc.dll" Alias "CM_GetExpiryDate" (ByRef expiry As Integer) As Integer
    Declare Function CM_GetFeatures32 Lib "vlcproc.dll" Alias "CM_GetFeatures" (ByRef features As Integer) As Integer
    Declare Function CM_GetLocalExecsLeft32 Lib "vlcproc.dll" Alias "CM_GetLocalExecsLeft" (ByRef localexecs As Integer) As Integer
    Declare Function CM_GetWebExecsLeft32 Lib "vlcproc.dll" Alias "CM_GetWebExecsLeft" (ByRef webexecs As Integer) As Integer
    Declare Function CM_GetNextWebAccess32 Lib "vlcproc.dll" Alias "CM_GetNextWebAccess" (ByRef nextaccess As Integer) As Integer
    Declare Function CM_GetProductCode32 Lib "vlcproc.dll" Alias "CM_GetProductCode" (ByRef prodcode As String) As Integer
    Declare Function CM_GetProductKeyW32 Lib "vlcproc.dll" Alias "CM_GetProductKeyA" (ByRef prodkey As String) As Integer
    Declare Function CM_IsItTrial32 Lib "vlcproc.dll" Alias "CM_IsItTrial" (ByRef trial As Integer) As Integer
    Declare Function CM_EndNetworkUser32 Lib "vlcproc.dll" Alias "CM_EndNetworkUser" () As Integer

    ' The string pased should be long enough to hold returned string needed (say around 60 characters).
    ' The lenght returned from these dlls is 33 chars including null character

    Declare Function CM_CheckProtection64 Lib "vlcproc64.dll" Alias "CM_CheckProtection" (ByVal Options As Integer) As Integer
    Declare Function CM_GetDid64 Lib "vlcproc64.dll" Alias "CM_GetDid" (ByRef did As String) As Integer
    Declare Function CM_GetExpiryDate64 Lib "vlcproc64.dll" Alias "CM_GetExpiryDate" (ByRef expiry As Integer) As Integer
    Declare Function CM_GetFeatures64 Lib "vlcproc64.dll" Alias "CM_GetFeatures" (ByRef features As Integer) As Integer
    Declare Function CM_GetLocalExecsLeft64 Lib "vlcproc64.dll" Alias "CM_GetLocalExecsLeft" (ByRef localexecs As Integer) As Integer
    Declare Function CM_GetWebExecsLeft64 Lib "vlcproc64.dll" Alias "CM_GetWebExecsLeft" (ByRef webexecs As Integer) As Integer
    Declare Function CM_GetNextWebAccess64 Lib "vlcproc64.dll" Alias "CM_GetNextWebAccess" (ByRef nextaccess As Integer) As Integer
    Declare Function CM_GetProductCode64 Lib "vlcproc64.dll" Alias "CM_GetProductCode" (ByRef prodcode As String) As Integer
    Declare Function CM_GetProductKeyW64 Lib "vlcproc64.dll" Alias "CM_GetProductKeyA" (ByRef prodkey As String) As Integer
    Declare Function CM_IsItTrial64 Lib "vlcproc64.dll" Alias "CM_IsItTrial" (ByRef trial As Integer) As Integer
    Declare Function CM_EndNetworkUser64 Lib "vlcproc64.dll" Alias "CM_EndNetworkUser" () As Integer

    ''' <summary>
    ''' All wrappers below follow this pattern: the result is simply the native return code, and the
    ''' bitness test decides which DLL is loaded on first call.
    ''' </summary>
    Function CM_CheckProtection(ByVal Options As Integer) As Integer
        ' Global variable that remembers CopyMinder check for the blank name for unlicensed use
        Form1.blCMCheck = True
        ' IntPtr.Size is 4 in a 32-bit process and 8 in a 64-bit one, and a process can only load
        ' a DLL of its own bitness.
        If IntPtr.Size = 4 Then
            CM_CheckProtection = CM_CheckProtection32(Options)
        Else
            CM_CheckProtection = CM_CheckProtection64(Options)
        End If
    End Function

    Function CM_GetDid(ByVal did As String) As Integer
        If IntPtr.Size = 4 Then
            CM_GetDid = CM_GetDid32(did)
        Else
            CM_GetDid = CM_GetDid64(did)
        End If
    End Function

    ''' <summary>
    ''' Like CM_CheckProtection, this marks on the form that a check has been made before the native
    ''' call runs.
    ''' </summary>
    Function CM_GetExpiryDate(ByRef expiry As Integer) As Integer
        Form1.blCMCheck = True
        If IntPtr.Size = 4 Then
            CM_GetExpiryDate = CM_GetExpiryDate32(expiry)
        Else
            CM_GetExpiryDate = CM_GetExpiryDate64(expiry)
        End If
    End Function

    Function CM_GetFeatures(ByVal features As Integer) As Integer
        If IntPtr.Size = 4 Then
            CM_GetFeatures = CM_GetFeatures32(features)
        Else
            CM_GetFeatures = CM_GetFeatures64(features)
        End If
    End Function

    Function CM_GetLocalExecsLeft(ByVal localexecs As Integer) As Integer
        If IntPtr.Size = 4 Then
            CM_GetLocalExecsLeft = CM_GetLocalExecsLeft32(localexecs)
        Else
            CM_GetLocalExecsLeft = CM_GetLocalExecsLeft64(localexecs)
        End If
    End Function

    Function CM_GetWebExecsLeft(ByVal webexecs As Integer) As Integer
        If IntPtr.Size = 4 Then
            CM_GetWebExecsLeft = CM_GetWebExecsLeft32(webexecs)
        Else
            CM_GetWebExecsLeft = CM_GetWebExecsLeft64(webexecs)
        End If
    End Function

    Function CM_GetNextWebAccess(ByVal nextaccess As Integer) As Integer
        If IntPtr.Size = 4 Then
            CM_GetNextWebAccess = CM_GetNextWebAccess32(nextaccess)
        Else
            CM_GetNextWebAccess = CM_GetNextWebAccess64(nextaccess)
        End If
    End Function

    Function CM_GetProductKeyW(ByVal ProductKey As String) As Integer
        If IntPtr.Size = 4 Then
            CM_GetProductKeyW = CM_GetProductKeyW32(ProductKey)
        Else
            CM_GetProductKeyW = CM_GetProductKeyW64(ProductKey)
        End If
    End Function

    Function CM_GetProductCode(ByVal ProductCode As String) As Integer
        If IntPtr.Size = 4 Then
            CM_GetProductCode = CM_GetProductCode32(ProductCode)
        Else
            CM_GetProductCode = CM_GetProductCode64(ProductCode)
        End If
    End Function

    ''' <summary>
    ''' ByRef here and in the Declare lets the native trial flag flow back to the caller's variable.
    ''' </summary>
    Function CM_IsItTrial(ByRef trial As Integer) As Integer
        If IntPtr.Size = 4 Then
            CM_IsItTrial = CM_IsItTrial32(trial)
        Else
            CM_IsItTrial = CM_IsItTrial64(trial)
        End If
    End Function

    Function CM_EndNetworkUser() As Integer
        If IntPtr.Size = 4 Then
            CM_EndNetworkUser = CM_EndNetworkUser32()
        Else
            CM_EndNetworkUser = CM_EndNetworkUser64()
        End If
    End Function

    ''' <summary>
    ''' Scans for the first Chr(0) and keeps only what precedes it; for example "AB" &amp; Chr(0)
    ''' &amp; "C" gives "AB". A string with no null at all gives "", not the whole input.
    ''' </summary>
    Public Function TrimCopyMinderString(ByRef InputString As String) As String
        'Returns string with the first null removed

        Dim i As Short
        'Find first null and remove all following
        For i = 1 To Len(InputString)
            ' Mid is 1-based, so a null found at i leaves i - 1 characters before it; a null in
            ' the first position returns "".
            If Mid(InputString, i, 1) = Chr(0) Then
                TrimCopyMinderString = Left(InputString, (i - 1))
                Exit Function
            End If
        Next i
        'Hmm no terminating null? Let's return a null string.
        TrimCopyMinderString = ""
    End Function

    ''' <summary>
    ''' Only the 32-bit DLL in the startup folder is hashed, and the result is True only when both
    ''' fixed fragments match.
    ''' </summary>
    Public Function ChecksumDLLs() As Boolean
        'Checks that the DLLs supplied do indeed work with this licence file
        'by checking MD5 checksums

        Dim MD5Result As String

        MD5Result = CreateMD5Sum(Application.StartupPath & "\vlcproc.dll")
        ' The digest is 32 uppercase hex characters: characters 3 to 11 must equal the first
        ' fragment, and the second must first occur at position 15. An empty digest from a failed
        ' hash makes both tests fail, so the result is False.
        If Mid(MD5Result, 3, 9) = "F7AF7EE42" And InStr(MD5Result, "BBEBB65BB") = 15 Then
            ChecksumDLLs = True
        Else
            ChecksumDLLs = False
        End If

    End Function

    ''' <summary>
    ''' Any failure, such as a missing or locked file, shows a message and returns "", which
    ''' ChecksumDLLs then treats as a mismatch.
    ''' </summary>
    Private Function CreateMD5Sum(ByVal filename As String) As String
        'Returns a MD5 checksum of a file
        Try
            Using hasher As MD5 = MD5.Create()
                Using stream As FileStream = File.OpenRead(filename)
                    ' BitConverter writes bytes as "AB-CD-..." in uppercase; removing the dashes
                    ' leaves the plain hex string that ChecksumDLLs compares by position.
                    Return BitConverter.ToString(hasher.ComputeHash(stream)).Replace("-", String.Empty)
                End Using
            End Using
        Catch ex As Exception
            MsgBox("Error calculating the MD5 checksums for the license files. The exception is: " & ex.Message, MsgBoxStyle.Critical)
            CreateMD5Sum = ""
        End Try
    End Function

    ''' <summary>
    ''' Builds one message from the numeric code plus an explanation, picked by the first test that
    ''' matches.
    ''' </summary>
    Public Sub DisplayCMError(ByVal ret_code As Integer)
        ' Displays error codes from calls to CopyMinder prepended with a description

        Dim msg = "CopyMinder error " & ret_code & "."
        If ret_code = 88 Then
            msg = msg & " This program has not been protected by CopyMinder.exe."
        ElseIf ret_code = 546 Then
            msg = msg & " User pressed 'cancel' when asked for Product Key."
        ElseIf ret_code Mod 1000 = 793 Or ret_code Mod 1000 = 739 Then
            msg = msg & " The protected program has been installed too many times. This can be reset on the CopyMinder website"
        Else
            msg = msg & " For error description look up error on www.copyminder.com/kb"
        End If

        MsgBox(msg, , "Error")
    End Sub

    ''' <summary>
    ''' Returns "" both when the file is absent and when reading it fails, so an empty result
    ''' doesn't tell the caller which of the two happened.
    ''' </summary>
    Public Function ReadLicenceNum() As String
        'Reads the product license number from the selfprotection data file

        Dim ReadString As String
        Dim strFolder As String
        strFolder = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        Dim strFileName As String
        ' The path is built from a fixed sub-folder under the all-users application data folder,
        ' so every user of the machine reads the same file.
        strFileName = strFolder & "\HA\SCENEMAXVLC\cm\SCENEMAXVLC.ini"

        If FileIO.FileSystem.FileExists(strFileName) = True Then
            Try
                Using sr As New StreamReader(strFileName)
                    ReadString = sr.ReadToEnd
                End Using

                ' Takes the last 26 characters and drops the final two, keeping the 24 before
                ' them; in a 30-character file that is characters 5 to 28. A file shorter than 26
                ' characters yields its first 24 characters.
                ReadLicenceNum = Left(Right(ReadString, 26), 24)
            Catch ex As Exception
                MsgBox("Error reading the program License number. The exception is: " & ex.Message, MsgBoxStyle.Critical)
                ReadLicenceNum = ""
            End Try
        Else
            MsgBox("The file containing the program license information is not found.", MsgBoxStyle.Information)
            ReadLicenceNum = ""
        End If

    End Function
End Module
