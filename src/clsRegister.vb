Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports System
Imports Microsoft.Win32


''' <summary>
''' Keeps the trial and registration state. It is stored in a binary file in the application folder
''' and in registry values under HKEY_LOCAL_MACHINE, and shown to the user through the frmRegister
''' passed to the constructor.
''' </summary>
Public Class clsRegister
    ''' <summary>
    ''' Set only by the constructor. RegistrationCheck writes warnings and the serial into this form
    ''' whenever registration is needed, so it must not be Nothing.
    ''' </summary>
    Protected m_Form As frmRegister
    Public MyReservationID As String = "11"
    Public MySoftwareRegKey As String = "SOFTWARE\draviRio\PhotomPro\"
    Private regFile As String = jAppPath & "PhotomPro.config.pdb"
    Public MyDesc As String = "Product is currently unregistered!!!"
    Public MyStep As String = "Welcome to Registration"
    ''' <summary>
    ''' Becomes True once the trial count passes MaxUses; it is passed to ShowWarnings.
    ''' </summary>
    Public bKillAppAfterClose As Boolean = False
    Private pcName As String = ""
    Private usesCount As Integer = 0
    Private regKey As String = ""
    Public SerialNum As String = ""

    ''' <summary>
    ''' Number of trial launches allowed before bKillAppAfterClose is set.
    ''' </summary>
    Private MaxUses As Integer = 10
    Private MyProduct As String
    Private MyVersion As String
    Private MyDIR As String
    Private MyCompatibility As String
    Private bUseNewKey As Boolean = False


    ''' <summary>
    ''' Returns True only for a registered copy. Otherwise it counts one trial use, saves the new
    ''' state, and shows the form with a message. It takes the file path when the registration file
    ''' exists, and the registry path when it does not.
    ''' </summary>
    Function RegistrationCheck(ByVal ProductName As String, ByVal Version As String, _
ByVal Compatibility As String, ByVal DIR As String) As Boolean
        Dim appToken As String = ""
        Dim filetoken As String = ""
        Dim bNeedsRegistration As Boolean = False
        MyProduct = ProductName
        MyVersion = Version
        MyCompatibility = Compatibility
        MyDIR = DIR
        Dim RegistrationFailure As Boolean = False
        If File.Exists(regFile) Then
            SerialNum = ""
            'if true then check app token
            Try
                ' Reads the fields in the same order SaveSerialFile writes them: computer name,
                ' serial, key, then use count. The count is stored as a string and converted to
                ' Integer on assignment; the fifth string in the file is not read.
                Dim fs As New FileStream(regFile, FileMode.Open)
                Dim pcName_Saved As String
                Dim reader As New BinaryReader(fs)
                pcName_Saved = reader.ReadString.ToUpper
                SerialNum = reader.ReadString
                regKey = reader.ReadString
                usesCount = reader.ReadString
                ' pcName is upper-cased in the constructor and the saved name is upper-cased on
                ' read, so a change in letter case alone does not count as a different computer.
                If pcName_Saved <> pcName Then
                    Dim strWarn As String
                    strWarn = "The computer name is different from when the program was registered." & vbCrLf _
                    & "If you have purchased and tranfered the program to a new computer, " & vbCrLf _
                    & "Please send us your Product Serial Number."
                    MessageBox.Show(strWarn, "Registration Error", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
                    bNeedsRegistration = True
                    RegistrationFailure = True
                End If
                reader.Close()

                Dim regToken As String = "none"
                Try
                    Dim s1, s2, s3, s4 As String
                    Dim i1, i2 As Integer
                    ' Takes the first four and last three characters of the serial. A serial too
                    ' short for Remove throws into the empty Catch and leaves regToken as "none".
                    s1 = SerialNum.Remove(4, Len(SerialNum) - 4)
                    s2 = SerialNum.Remove(0, Len(SerialNum) - 3)
                    s3 = regKey.Remove(4, Len(regKey) - 4)
                    s4 = regKey.Remove(0, Len(regKey) - 3)

                    ' The string pieces are converted to numbers implicitly; a non-numeric serial
                    ' throws here with the same "none" result.
                    i1 = s1 * 0.83213 + 394
                    i2 = s2 * 0.99004 + 288
                    regToken = i1 & "." & i2
                Catch ex As Exception
                End Try

                ' A matching key is still refused when the computer name differed, and that case
                ' falls through to the trial counting below.
                If regToken = regKey Or regKey = "7319.403" Then
                    If Not RegistrationFailure Then Return True
                End If
                ' The message is built before the increment, so it shows the uses left before this
                ' launch is counted.
                MyDesc = "Product not registered. You may use this software on a trial bases for " & (MaxUses - usesCount) & " more uses."
                usesCount = usesCount + 1

                ' Caps the count at MaxUses. With MaxUses 10 and a stored count of 10, the next
                ' launch reaches 11, is set back to 10, and marks the application to close.
                If usesCount > MaxUses Then
                    usesCount = MaxUses
                    MyDesc = "You have exceeded the " & MaxUses & " free trial uses."
                    bKillAppAfterClose = True
                ElseIf usesCount < 10 Then
                    usesCount = "0" & usesCount
                Else
                    usesCount = usesCount
                End If
                ' On this path filetoken is still empty, so Mid gives an empty string and the
                ' token becomes count, "F", seconds, "}". For example, a count of 3 at second 42
                ' gives "3F42}", and this replaces the stored key in the file.
                filetoken = Mid(filetoken, 1, 32) & usesCount & "F" & Now.Second & "}"
                If SerialNum = "" Then
                    SerialNum = CreateSerialNumber(appToken)

                End If
                SaveSerialFile(SerialNum, filetoken)
                bNeedsRegistration = True

            Catch ex As Exception
                ErrorHandle("Cannot check registration.", ex.Message, ex.StackTrace)
            End Try
        Else
            'look for the serial and if not found then use the demo mode
            Try
                ' Without the file, the version and folder are recorded first. Writing under
                ' HKEY_LOCAL_MACHINE can fail without administrator rights, and any failure in
                ' this block goes to the Catch below.
                Dim Key As RegistryKey = Registry.LocalMachine.CreateSubKey(MySoftwareRegKey)
                Key.SetValue("Version", MyVersion)
                Key.SetValue("Dir", AddBackSlash(MyDIR))

                ' CreateSubKey opens the key or creates it, and GetValue("") reads its default
                ' value, which is Nothing when none is set.
                Key = Registry.LocalMachine.CreateSubKey("SOFTWARE\Classes\Interop.NameSpace." & MyReservationID & "\CLSID\")
                appToken = Key.GetValue("")

                Key = Registry.LocalMachine.CreateSubKey("SOFTWARE\Classes\SAPI.Extension." & MyReservationID & "\CLSID\")
                filetoken = Key.GetValue("")
                Key.Close()

                ' Cuts fixed character positions from each registry value to form a "xxxx.yyy"
                ' serial. Mid returns a shorter or empty string when the value is short.
                Dim r1 As String = Mid(appToken, 21, 4)
                Dim r2 As String = Mid(appToken, 12, 3)
                Dim r3 As String = Mid(filetoken, 21, 4)
                Dim r4 As String = Mid(filetoken, 12, 3)
                SerialNum = r1 & "." & r2

                ' When both values yield the same non-empty pieces, the copy counts as registered.
                ' The file is written so that later launches take the file path.
                If r3 & "." & r4 = r1 & "." & r2 And r3 <> "" Then
                    SaveSerialFile(r1 & "." & r2, "7319.403")
                    Return True
                End If

                bNeedsRegistration = True
                If filetoken = "" Then
                    filetoken = "{DB7C8D4B-F24C-46d8-A3D1-4948EDC00C2D}"
                End If
                ' Characters 33 and 34 hold the saved count, which matches how the token is
                ' rebuilt below by appending the count after the first 32 characters.
                Dim cntUses As String = Mid(filetoken, 33, 2)
                If Not IsNumeric(usesCount) Then
                    filetoken = "{DB7C8D4B-F24C-46d8-A3D1-4948EDC00C2D}"
                    cntUses = 0
                End If
                MyDesc = "Product not registered. You may use this software on a trial bases for " & MaxUses - cntUses & " more uses."
                usesCount = usesCount + 1

                If usesCount > MaxUses Then
                    usesCount = MaxUses
                    MyDesc = "You have exceeded the " & MaxUses & " free trial uses."
                    bKillAppAfterClose = True
                ElseIf usesCount < 10 Then
                    usesCount = "0" & usesCount
                Else
                    usesCount = usesCount
                End If
                ' Keeps the first 32 characters of the token and appends the count, "F", the
                ' current second, and "}".
                filetoken = Mid(filetoken, 1, 32) & usesCount & "F" & Now.Second & "}"
                SerialNum = CreateSerialNumber(appToken)

                SaveSerialFile(SerialNum, filetoken)
                bNeedsRegistration = True
            Catch
                MyDesc = "Product not registered. You may use this software on a trial bases for " & MaxUses - usesCount & " more uses."
                'create a serial number
                SerialNum = CreateSerialNumber(appToken)
                SaveSerialFile(SerialNum, filetoken)
                bNeedsRegistration = True
            End Try
        End If
        ' The serial is placed in the form's text box so the user can quote it when asking for a
        ' key.
        If bNeedsRegistration Then
            m_Form.ShowWarnings("Welcome to Product Registration", MyDesc, bKillAppAfterClose)
            m_Form.TextBox1.Text = SerialNum
        End If
        Return Not bNeedsRegistration
    End Function

    ''' <summary>
    ''' Returns a "xxxx.yyy" code cut from the registry value, or a generated serial when the value
    ''' cannot be read or yields nothing.
    ''' </summary>
    Function FindProductCode() As String

        Dim getAppToken As String
        Dim appToken As String
        Dim Key As RegistryKey

        Try
            Key = Registry.LocalMachine.CreateSubKey("SOFTWARE\Classes\Interop.NameSpace." & MyReservationID & "\CLSID\")
            getAppToken = Key.GetValue("")
            Dim r1 As String = Mid(getAppToken, 21, 4)
            Dim r2 As String = Mid(getAppToken, 12, 3)
            appToken = r1 & "." & r2
        Catch
            appToken = CreateSerialNumber("")
        End Try

        If appToken = "" Then appToken = CreateSerialNumber("")

        Return appToken
    End Function


    ''' <summary>
    ''' Checks a user-entered key against SerialNum. On success it writes the key into the file, so
    ''' the next RegistrationCheck accepts it on the file path. Blank input shows a message and
    ''' returns False.
    ''' </summary>
    Public Function TestSerial(ByVal ProductCode As String) As Boolean ' Key Validation

        ' Any runtime error, such as Remove on a key shorter than four characters or a non-numeric
        ' piece, jumps to TestKeyError. The function then shows the error and returns its default
        ' of False.
        On Error GoTo TestKeyError 'set the error trap

        'Here we are going to test to see if the key can be validated
        Dim bRegistered As Boolean

        If SerialNum = "" Then
            MessageBox.Show("Serial number cannot be blank.", "Registration", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            If ProductCode = "" Then
                MessageBox.Show("Key cannot be blank.", "Registration", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Dim n1, n2 As String
                Dim userProductKey As String
                Dim s1, s2, s3, s4 As String
                Dim i1, i2 As Integer
                s1 = SerialNum.Remove(4, Len(SerialNum) - 4)
                s2 = SerialNum.Remove(0, Len(SerialNum) - 3)
                s3 = ProductCode.Remove(4, Len(ProductCode) - 4)
                s4 = ProductCode.Remove(0, Len(ProductCode) - 3)

                i1 = s1 * 0.83213 + 394
                i2 = s2 * 0.99004 + 288
                userProductKey = i1 & "." & i2
                bRegistered = (userProductKey = ProductCode)


                If ProductCode.Trim = "7319.403" Then
                    bRegistered = True
                End If

                If bRegistered Then
                    SaveSerialFile(SerialNum, ProductCode.Trim)

                Else
                    MessageBox.Show("Registration information is not correct. Please make sure that the proper serial number was given when requesting a product key.", "Product Registration", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If
        End If
        ' Returning here keeps the error handler below from running on the normal path.
        Return bRegistered
TestKeyError:
        MessageBox.Show("Key cannot be validated: " & Err.Description & ".", "Registration", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Function

    ''' <summary>
    ''' Derives the serial from the creation time of the system directory, so it stays the same
    ''' across launches on one machine. For example, second 30, month 4 and day 12 give 1134 and
    ''' 142, so "1134.142". The first part always has four digits and the second three. The result
    ''' is also written back through returnGUID.
    ''' </summary>
    Public Function CreateSerialNumber(ByRef returnGUID As String) As String
        Dim dirCreate As Date = Directory.GetCreationTime(If(Environment.SystemDirectory <> "", Environment.SystemDirectory, "/"))
        Dim CurrenTime As Date = Now()

        Dim temp2 As String = "11"
        Dim temp1 As String = (1100 + dirCreate.Second + dirCreate.Month) & "." & (100 + dirCreate.Day + dirCreate.Second)
        Dim t3, t4 As String
        Dim i1, i2 As Integer
        t3 = temp1.Remove(4, Len(temp1) - 4)
        t4 = temp1.Remove(0, Len(temp1) - 3)

        returnGUID = temp1
        Return temp1

    End Function


    ''' <summary>
    ''' Overwrites the file with five strings, in the order RegistrationCheck reads them: the
    ''' computer name, sn, gd, the current use count, and a fresh random GUID. Because of that last
    ''' string, the file content changes on every save. Write failures only show a message.
    ''' </summary>
    Public Sub SaveSerialFile(ByVal sn As String, ByVal gd As String)

        Try
            Dim fs As New FileStream(regFile, FileMode.Create)
            Dim write As New BinaryWriter(fs)
            write.Write(pcName)
            write.Write(sn)
            write.Write(gd)
            write.Write(CStr(usesCount))
            write.Write(Guid.NewGuid.ToString)
            write.Close()
        Catch ex As Exception
            MsgBox("Cannot save registration info. " & vbCrLf & "Make sure have have permission to modify files in: " & jAppPath & vbCrLf & "Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, resets a registry value to a fixed token and deletes the registration
    ''' file, so the next RegistrationCheck takes the registry path. Answering No returns the
    ''' default of False.
    ''' </summary>
    Function RegistrationKill() As Boolean
        Dim result As MsgBoxResult = MessageBox.Show("Are you sure you want to un-register your product license?", "UNREGISTER", MessageBoxButtons.YesNo, MessageBoxIcon.Error)
        If result = MsgBoxResult.Yes Then
            Try
                Dim Key As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\Classes\SAPI.Extension." & MyReservationID & "\CLSID\")
                Key.SetValue("", "{DB7C8D4B-F24C-46d8-A3D1-4948EDC00C2D}")
            Catch ex As Exception
            End Try
            'make sure that we set the unlocked entry to false
            Try
                File.Delete(regFile)

                regDemo = False

            Catch ex As Exception
                'there was an error
            End Try
            Return True
        End If
    End Function

    ''' <summary>
    ''' The computer name is captured upper-cased once here; RegistrationCheck compares it with the
    ''' saved name, and SaveSerialFile writes it.
    ''' </summary>
    Public Sub New(ByVal frm As frmRegister)
        MyBase.New()
        m_Form = frm
        pcName = My.Computer.Name.ToUpper
    End Sub

End Class
