Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swpublished
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Reflection
Imports System.Diagnostics

Partial Module CommonFunctions


    'To be checked at each version
    Public Sub SWXVersionCheck(ByVal poswApp As SldWorks)

        ' Versions are compared as four-digit years, so 2008 is the lowest release that passes
        ' without a message.
        Dim swxVersionMin As Integer = 2008
        Dim swxVersionYear As Integer

        ' SWXVersion returns 0 when no revision string is available, and 0 is below the minimum,
        ' so the message is also shown in that case.
        swxVersionYear = SWXVersion(poswApp)


        'Check SW version
        If swxVersionYear < swxVersionMin Then
            poswApp.SendMsgToUser2(My.Application.Info.ProductName & ": " & My.Resources.LanguageRes.FormerVersion, 1, 2)
        End If

    End Sub

    ''' <summary>
    ''' Turns the SolidWorks revision string into a release year by adding 1992 to its leading
    ''' two-digit major number.
    ''' </summary>
    Public Function SWXVersion(ByVal poswApp As SldWorks) As Integer
        Dim swxVersionString As String
        Dim v As Integer
        Dim swxVersionYear As Integer
        Dim swxVersionRet As Integer


        swxVersionString = poswApp.RevisionNumber
        If Not swxVersionString Is Nothing Then
            ' Val reads only the leading digits of the first two characters, so "16.0.0" gives 16
            ' and the year 2008, while "9.1" gives 9 and the year 2001.
            v = Val(Microsoft.VisualBasic.Left(swxVersionString, 2))
            swxVersionYear = 1992 + v
            swxVersionRet = swxVersionYear
        Else
            swxVersionRet = 0
        End If

        Return swxVersionRet

    End Function

    ''' <summary>
    ''' Opens a help file named after the executing assembly and the language of the resource
    ''' culture, then tries a German file, and otherwise tells the user no help is available.
    ''' </summary>
    Public Sub ShowHelp(ByVal poswapp As SldWorks)

        Dim CurrentCulture As String
        Dim AppDir As String
        Dim ApplicationName As String
        Dim ChmFile As String

        ' The invariant culture reports "iv" as its two-letter name, so the next check maps it to
        ' English.
        CurrentCulture = My.Resources.LanguageRes.Culture.TwoLetterISOLanguageName

        'If CurrentCulture is the invariant culture, use en
        If CurrentCulture = "iv" Then
            CurrentCulture = "en"
        End If

        AppDir = Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location)
        ApplicationName = Assembly.GetExecutingAssembly.GetName.Name

        ' For example, assembly MyAddin in C:\Addin with French resources gives
        ' C:\Addin\MyAddin_fr.chm.
        ChmFile = AppDir & "\" & ApplicationName & "_" & CurrentCulture & ".chm"

        If My.Computer.FileSystem.FileExists(ChmFile) Then
            ' Open the help file.
            Process.Start(ChmFile)
        Else
            ' If the chmFile with current CurrentCulture doesn't exists, check de.
            CurrentCulture = "de"

            ChmFile = AppDir & "\" & ApplicationName & "_" & CurrentCulture & ".chm"

            If My.Computer.FileSystem.FileExists(ChmFile) Then
                ' Open the help file.
                Process.Start(ChmFile)
            Else
                poswapp.SendMsgToUser(My.Resources.LanguageRes.NoHelp)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True only for a value that IsNumeric accepts and that lies strictly between 0 and
    ''' Long.MaxValue: "5" passes, while "0", "-3" and "abc" fail.
    ''' </summary>
    Public Function CheckValue(ByVal Value As Object) As Boolean

        Dim bCheck As Boolean = False
        Dim numericalMax As Long = Long.MaxValue

        If IsNumeric(Value) Then
            ' Value is an Object, so these comparisons are late-bound against the Long limit.
            If Value < numericalMax Then
                If Value > 0 Then
                    bCheck = True
                End If
            End If
        End If

        Return bCheck

    End Function

    ''' <summary>
    ''' Reads an install timestamp, stored as tick text in a file under the system directory, and
    ''' allows use for up to 30 days from that date.
    ''' </summary>
    Public Function TestPeriodControl() As Boolean
        Dim ticksInstallationDateToday As Long
        ' Nothing gives Date.MinValue, so adding the stored ticks to it rebuilds the saved date
        ' exactly.
        Dim installationDate As Date = Nothing
        Dim TestPeriod As Long = 30
        Dim TestPeriod_Warning As Long = 4
        Dim dll_path As String
        Dim dll_name As String
        Dim dll_file As String
        Dim test_period_file As String
        Dim ticksInstallationDate As Long
        ' Nothing sets the flag to False, so the function returns False when the file is absent.
        Dim TestPeriodFlag As Boolean = Nothing

        Try

            ' Let's go to System trying to locate dll-file:
            dll_path = System.Environment.SystemDirectory

            dll_name = "velsalioBVA.xgwdst"

            'Concatenates the two strings
            dll_file = dll_path & "\" & dll_name

            'If file not found in System32, test SysWOW64:
            If My.Computer.FileSystem.FileExists(dll_file) = False Then
                ' The replacement is case-sensitive, so a system path not written as "System32"
                ' stays unchanged.
                dll_path = dll_path.Replace("System32", "SysWOW64")
                dll_file = dll_path & "\" & dll_name
            End If

            'Let's attempt to locate dll-file:
            Try

                'If file-found, check period:
                If My.Computer.FileSystem.FileExists(dll_file) Then

                    ' A non-numeric content makes the CType below throw, and the inner Catch then
                    ' leaves the flag as it was.
                    test_period_file = My.Computer.FileSystem.ReadAllText(dll_file)
                    If test_period_file = "" Then
                        ' installationDate then stays at Date.MinValue, so the day count below far
                        ' exceeds 30 and also yields False.
                        TestPeriodFlag = False
                    Else
                        ticksInstallationDate = CType(test_period_file, Long)
                        installationDate = installationDate.AddTicks(ticksInstallationDate)

                    End If

                    'Count the days between installation and today
                    ticksInstallationDateToday = DateDiff(DateInterval.Day, installationDate, Now)

                    ' === CONSTRAINTS OF the TEST PERIOD ===
                    'Case day_now is larger (old) than the day in dll-file (installation day) + Test Period + 1 (because installationdate - today means that the first date is 0)
                    If ticksInstallationDateToday > TestPeriod Then
                        TestPeriodFlag = False

                        'If computer calendar is changed erroneously
                    ElseIf ticksInstallationDateToday < 0 Then
                        TestPeriodFlag = False

                    ElseIf ticksInstallationDateToday <= TestPeriod Then
                        TestPeriodFlag = True
                    End If

                    'Warning message
                    If ticksInstallationDateToday <= TestPeriod And (ticksInstallationDateToday >= (TestPeriod - TestPeriod_Warning)) Then
                        TestPeriodFlag = True
                        MsgBox(My.Resources.LanguageRes.TestPeriod_Text1 & " " & (TestPeriod - ticksInstallationDateToday) & " " & My.Resources.LanguageRes.TestPeriod_Text2)
                    End If

                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception
            ' Any exception outside the inner Try reaches this handler, which shows the
            ' administrative-rights message and refuses the trial.
            MsgBox(My.Resources.LanguageRes.Failure_NoAdministrativeRights)
            TestPeriodFlag = False
        End Try

        Return TestPeriodFlag

    End Function

    ''' <summary>
    ''' Accepts the license when the stored serial contains the first ten hex characters of a SHA-1
    ''' hash built from the product name, the add-in assembly's major version, and the licensee's
    ''' surname, first name and company.
    ''' </summary>
    Public Function LicenseControl() As Boolean

        Dim F, I As Integer
        Dim LicenseFlag As Boolean
        Dim ProductName As String
        Dim VStringpart1 As String = ""
        Dim VStringpart2 As String
        Dim strLicenseNumber As String
        Dim SNSum As String
        Dim FirstName As String
        Dim Surname As String
        Dim Company As String
        Dim swxMajorVersion As Short

        ProductName = My.Application.Info.AssemblyName


        'SWX variables
        strLicenseNumber = My.Settings.SN
        FirstName = My.Settings.LicenseForFirstName
        Surname = My.Settings.LicenseForSurname
        Company = My.Settings.LicenseForCompany
        swxMajorVersion = My.Application.Info.Version.Major
        If strLicenseNumber = "" Then
            LicenseFlag = False
        Else
            ' The order matters, because swapping the name fields changes the hash and makes a
            ' valid serial fail.
            VStringpart2 = ProductName & swxMajorVersion.ToString & Surname & FirstName & Company
            ' SHA1StringHash always returns 40 characters, so SNSum is always 10 characters long
            ' here.
            SNSum = Left(SHA1StringHash(VStringpart2), 10)

            ' check the number for missing zeros
            F = 10 - SNSum.Length

            If F > 0 Then
                ' add the missing zeros with leading zeros
                ' check also if there is no 0 as first
                For I = 1 To F
                    VStringpart1 = SNSum.Insert(0, 0)
                Next
            Else
                VStringpart1 = SNSum
            End If

            ' The match can sit anywhere in the serial, so a hash prefix of 3A0F19C2B7 accepts
            ' "XX-3A0F19C2B7-YY".
            If strLicenseNumber.Contains(VStringpart1) Then
                LicenseFlag = True
            Else
                LicenseFlag = False
            End If
        End If

        If LicenseFlag = True Then
            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Returns the SHA-1 hash of the text as 40 uppercase hex digits, with two digits for each of
    ''' the 20 bytes.
    ''' </summary>
    Public Function SHA1StringHash(ByVal strString As String) As String
        Dim SHA1 As New SHA1CryptoServiceProvider
        Dim byteKey() As Byte
        Dim byteHash() As Byte

        Dim strTmp As String = ""
        Dim strRet As String = ""

        ' ASCII encoding turns each non-ASCII character into '?', so "Müller" hashes the same as
        ' "M?ller".
        byteKey = System.Text.Encoding.ASCII.GetBytes(strString)
        byteHash = SHA1.ComputeHash(byteKey)

        For intCounter As Integer = 0 To byteHash.Length - 1
            ' Hex drops leading zeros, so byte 10 gives "A", and the padding below turns it into
            ' "0A".
            strTmp = Hex(byteHash(intCounter))
            If Len(strTmp) = 1 Then
                strTmp = "0" & strTmp
            End If
            strRet += strTmp
        Next

        Return strRet


    End Function

End Module
