' Makes sure a COM control is registered under SOFTWARE\Classes in HKEY_LOCAL_MACHINE or
' HKEY_CURRENT_USER, and writes or repairs that registration when the rights allow it. The caller
' sets PathToOCX and then calls CheckOCXRegistration. That method first probes read and write
' access on the class key in both hives and stores the results in four flags. It then tries
' IsRegisteredHKLM and, if that fails, IsRegisteredHKCU. Both use AllKeysExist to test a fixed key
' list, File.Exists to test the stored OCX path, and WriteVal or InstallRegKeys to repair. Each
' helper that takes a location string treats "HKLM" as the machine hive and any other string as
' HKEY_CURRENT_USER, and results travel through Booleans and the ByRef message rather than
' exceptions.
Option Strict Off

Imports Microsoft.Win32

''' <summary>
''' Holds per-instance state only: the four access flags are refreshed on every CheckOCXRegistration
''' call, and the OCX path stays until it is set again.
''' </summary>
Public Class clsRegisterPDFViewer

#Region "Variables"

    'Access rights read/write on HKLM and HKCU
    Private mbLocalMachineReadAccess As Boolean
    ''' <summary>
    ''' True when the class key opens writable in HKLM or, if it is missing, when an X-suffixed test
    ''' key can be created and deleted beside it; it gates every HKLM write in IsRegisteredHKLM.
    ''' </summary>
    Private mbLocalMachineWriteAccess As Boolean
    ''' <summary>
    ''' A read flag is True whenever opening the key does not throw, so a hive where the class key
    ''' is simply absent still counts as readable.
    ''' </summary>
    Private mbCurrentUserReadAccess As Boolean
    ''' <summary>
    ''' Gates both InstallRegKeys("HKCU") and the repointing of the HKCU InprocServer32 path in
    ''' IsRegisteredHKCU.
    ''' </summary>
    Private mbCurrentUserWriteAccess As Boolean

    ''' <summary>
    ''' Full path written into InprocServer32, into the TypeLib win32 entry and into ToolboxBitmap32
    ''' (with ",1" appended), and used to repoint a registration whose stored file no longer exists.
    ''' </summary>
    Private msPathToOCX As String

#End Region


#Region "Constants"

    'Class IDs for keys to be created
    Private strCLSIDKey As String = "CLSID\{4971A1E0-2254-11D7-BD2E-08004608C318}"
    ''' <summary>
    ''' These keys are relative to the classes root; every use prefixes "SOFTWARE\Classes\" and
    ''' opens the result under HKLM or HKCU, e.g. "SOFTWARE\Classes\" &amp; strCLSIDKey &amp;
    ''' "\InprocServer32".
    ''' </summary>
    Private strTypeLibKey As String = "TypeLib\{23319180-2253-11D7-BD2E-08004608C318}"
    Private strInterfaceKey1 As String = "Interface\{59DF0320-224E-11D7-BD2E-08004608C318}"
    Private strInterfaceKey2 As String = "Interface\{1C7759A0-2254-11D7-BD2E-08004608C318}"

#End Region

    ''' <summary>
    ''' Must be set before CheckOCXRegistration, because both the install path and the repair path
    ''' write this value into the registry.
    ''' </summary>
    Friend WriteOnly Property PathToOCX() As String
        Set(ByVal Value As String)
            msPathToOCX = Value
        End Set
    End Property

#Region "Reading & writing access to the registry"

    'Check access-rights for the two registry containers -> classes;
    'the access-rights for the other two containers should equal 
    'the rights of the classes container.

    'Check access rights for a key in HKLM
    Private Function AccLM(ByVal strKey As String, ByVal boolWriteAccess As Boolean) As Boolean
        ' Any exception from opening, creating or deleting, such as a security or access-denied
        ' error, lands in the Catch and yields False; every other path returns True.
        Try

            Dim regkBCR As RegistryKey
            'Must work with call to openSubKey otherwise it doesn't return Nothing
            'Pass true because we need write access regardless if we ungest when called
            regkBCR = Registry.LocalMachine.OpenSubKey(strKey, boolWriteAccess)

            'Possible for user to have write access to HKLM but don't exist! So create test sub key and delete it
            If (regkBCR Is Nothing) And boolWriteAccess Then
                'Attempt to create a key under HKLM.
                regkBCR = Registry.LocalMachine.CreateSubKey(strKey & "X")
                ' The test key is strKey plus "X", e.g. CLSID\{...}X, a sibling of the class key.
                ' Creating it proves write rights on the parent without creating the real key, and
                ' it is deleted straight away.
                Registry.LocalMachine.DeleteSubKey(strKey & "X")
            End If
            ' On a read probe a missing key leaves regkBCR as Nothing and the result is still
            ' True; only an exception makes it False.
            If Not regkBCR Is Nothing Then regkBCR.Close()

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    'Check access rights for a key in HKCU
    Private Function AccCu(ByVal strKey As String, ByVal boolWriteAccess As Boolean) As Boolean
        ' Same probe as AccLM, run against HKEY_CURRENT_USER, with the same X-suffixed test key
        ' and the same True-unless-exception result.
        Try

            Dim regkBCR As RegistryKey
            'Must work with call to openSubKey otherwise it doesn't return Nothing
            'Pass true because we need write access regardless if we ungest when called
            regkBCR = Registry.CurrentUser.OpenSubKey(strKey, boolWriteAccess)

            'Possible for user to have write access to HKCU but don't exist! So create test sub key and delete it
            If (regkBCR Is Nothing) And boolWriteAccess Then
                'Attempt to create a key under HKCU.
                regkBCR = Registry.CurrentUser.CreateSubKey(strKey & "X")
                Registry.CurrentUser.DeleteSubKey(strKey & "X")
            End If
            If Not regkBCR Is Nothing Then regkBCR.Close()

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "Reading Registry"

    'All keys of the four categories are preexistent. If any of the keys
    'does not exist, or does not contain the correct value, the whole tree 
    'gets recreated/overwrite.
    Private Function AllKeysExist(ByVal strRegLocation As String) As Boolean

        Try
            ' Checks run in a fixed order and the first mismatch returns False, so the result says
            ' only that some entry is missing or differs, not which one. The list matches
            ' InstallRegKeys entry for entry, so an entry added to one must be added to the other,
            ' or a fresh install will never count as complete.
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey, "@", "XpdfViewer Class") = False Then Return False
            ' An empty value name is not KEY_ONLY: CheckVal reads it through GetValue and compares
            ' the result with the empty expected string.
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\Control", "", "") = False Then Return False
            ' KEY_ONLY only proves that the key opens; the stored OCX path is not compared here,
            ' because the callers check it separately with File.Exists and repoint it.
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\InprocServer32", "KEY_ONLY", "") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\InprocServer32", "ThreadingModel", "Apartment") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\ProgID", "@", "Xpdf.XpdfViewer.3") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\VersionIndependentProgID", "@", "Xpdf.XpdfViewer") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\TypeLib", "@", "{23319180-2253-11D7-BD2E-08004608C318}") = False Then Return False
            ' ToolboxBitmap32 holds the OCX path plus ",1", so, like InprocServer32, only its
            ' existence is tested.
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\ToolboxBitmap32", "KEY_ONLY", "") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\Version", "@", "3.2") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\MiscStatus", "", "") = False Then Return False
            ' The expected value is compared as a string, so a value stored as a number would
            ' still match if it converts to the same digits.
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\MiscStatus\1", "@", "131473") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\Implemented Categories", "", "") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\Implemented Categories\{40FC6ED4-2438-11CF-A3DB-080036F12502}", "", "") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\Implemented Categories\{40FC6ED5-2438-11CF-A3DB-080036F12502}", "", "") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer", "@", "XpdfViewer Class") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer\CLSID", "@", "{4971A1E0-2254-11D7-BD2E-08004608C318}") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer\CurVer", "@", "Xpdf.XpdfViewer.3") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer.3", "@", "XpdfViewer Class") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer.3\CLSID", "@", "{4971A1E0-2254-11D7-BD2E-08004608C318}") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\\TypeLib", "KEY_ONLY", "") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strTypeLibKey, "KEY_ONLY", "") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strTypeLibKey & "\3.2", "KEY_ONLY", "") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strTypeLibKey & "\3.2\FLAGS", "KEY_ONLY", "") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strTypeLibKey & "\3.2\0", "KEY_ONLY", "") = False Then Return False
            ' The win32 entry also holds the OCX path, so only its existence is tested.
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strTypeLibKey & "\3.2\0\win32", "KEY_ONLY", "") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strTypeLibKey & "\3.2\HELPDIR", "KEY_ONLY", "") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\\Interface", "KEY_ONLY", "") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey1, "KEY_ONLY", "") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey1 & "\ProxyStubClsid", "KEY_ONLY", "") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey1 & "\ProxyStubClsid32", "KEY_ONLY", "") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey1 & "\TypeLib", "KEY_ONLY", "") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey2, "KEY_ONLY", "") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey2 & "\ProxyStubClsid", "KEY_ONLY", "") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey2 & "\ProxyStubClsid32", "KEY_ONLY", "") = False Then Return False
            If Me.CheckVal(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey2 & "\TypeLib", "KEY_ONLY", "") = False Then Return False

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region

#Region "Writing to Registry"

    'Delete a registry key
    Private Function DeleteKey(ByVal strRegLocation As String, ByVal strKey As String) As Boolean
        ' Exceptions are not caught here, so DeleteRegKeys' Try turns the first failing delete
        ' into a False result and the remaining deletes are skipped.
        If strRegLocation = "HKLM" Then
            Registry.LocalMachine.DeleteSubKey(strKey, False)
        Else
            Registry.CurrentUser.DeleteSubKey(strKey, False)
        End If
    End Function

    'Check a registry key.
    Private Function CheckVal(ByVal strRegLocation As String, ByVal strKey As String, ByVal strValueName As String, ByVal strValue As String) As Boolean
        Try

            Dim regkBCR As RegistryKey
            Dim sValue As String

            If strRegLocation = "HKLM" Then
                ' Keys are opened read-only, so this check needs only the read rights that AccLM
                ' and AccCu probed.
                regkBCR = Registry.LocalMachine.OpenSubKey(strKey)
            Else
                regkBCR = Registry.CurrentUser.OpenSubKey(strKey)
            End If

            Select Case strValueName
                Case "KEY_ONLY" 'Doesn't have a value therefor don't test
                    sValue = ""
                    ' For a missing key regkBCR is Nothing, so this Close (or the GetValue below)
                    ' throws and the Catch returns False; that is how KEY_ONLY checks detect
                    ' absence.
                    regkBCR.Close()
                    Return True

                Case "@"
                    ' Passing Nothing as the name reads the key's default value; the "" fallback
                    ' makes an absent default compare like an empty string.
                    sValue = regkBCR.GetValue(Nothing, "")
                    regkBCR.Close()

                Case Else
                    ' With Option Strict Off the returned Object is converted to String
                    ' implicitly, so non-string values are compared in their string form.
                    sValue = regkBCR.GetValue(strValueName, "")
                    regkBCR.Close()

            End Select

            'Check value
            If sValue = strValue Then Return True Else Return False

        Catch ex As Exception
            Return False
        End Try

    End Function

    'Create a registry key and set its value.
    Private Function WriteVal(ByVal strRegLocation As String, ByVal strKey As String, ByVal strValueName As String, ByVal strValue As String) As Boolean
        ' CreateSubKey opens an existing key or creates it along with any missing parents, always
        ' writable; without the rights it throws and the Catch returns False.
        Try
            Dim regkBCR As RegistryKey

            If strRegLocation = "HKLM" Then
                regkBCR = Registry.LocalMachine.CreateSubKey(strKey)
            Else
                regkBCR = Registry.CurrentUser.CreateSubKey(strKey)
            End If

            Select Case strValueName
                ' An empty value name creates the key without writing any value; InstallRegKeys
                ' builds its existence-only entries this way.
                Case ""
                    regkBCR.Close()
                Case "@"
                    ' Nothing as the name sets the default value. A Nothing strValue makes
                    ' SetValue throw, so if PathToOCX was never set, writing the path fails and
                    ' returns False.
                    regkBCR.SetValue(Nothing, strValue)
                    regkBCR.Close()
                Case Else
                    ' Values are stored as strings, the same form CheckVal reads back and
                    ' compares.
                    regkBCR.SetValue(strValueName, strValue)
                    regkBCR.Close()
            End Select

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region

#Region "Checking and writing registry"

    ''' <summary>
    ''' Returns True when a usable registration is found or made. On False, sMsg may hold an
    ''' explanation, or it may be left as passed in when a branch fails without setting it.
    ''' </summary>
    Friend Function CheckOCXRegistration(ByRef sMsg As String) As Boolean

        'Obtain level of access to HKCU and HKLM
        Me.mbLocalMachineReadAccess = Me.AccLM("SOFTWARE\Classes\" & strCLSIDKey, False)
        ' All four probes target the same class key, so write access is judged on the CLSID key
        ' (or its parent, when the key is missing), not on each key that InstallRegKeys writes.
        Me.mbLocalMachineWriteAccess = Me.AccLM("SOFTWARE\Classes\" & strCLSIDKey, True)
        Me.mbCurrentUserReadAccess = Me.AccCu("SOFTWARE\Classes\" & strCLSIDKey, False)
        Me.mbCurrentUserWriteAccess = Me.AccCu("SOFTWARE\Classes\" & strCLSIDKey, True)

        'No access for both so exit
        If Not Me.mbCurrentUserReadAccess And Not Me.mbLocalMachineReadAccess Then
            ' Both read probes failing means that opening the class key threw in both hives, so no
            ' registration can be checked or repaired.
            sMsg = "OCX - Unable to read registration information." & vbNewLine & "Please contact Northwind Nautical Publishing." & vbNewLine & vbNewLine & _
                "NOTE:" & vbNewLine & "If you are running this software from a NETWORK DRIVE (not C: or D: or a CD), " & vbNewLine & "please read first the instructions on the installation disc" & vbNewLine & "or go to our support page http://www.northwind-nautical.example/cm/support_network.htm"
            Return False
        End If

        'Use registration in HKLM if it exists
        If Me.IsRegisteredHKLM(sMsg) Then Return True

        'Use registration in HKCU if it exists
        If Me.IsRegisteredHKCU(sMsg) Then Return True

        'Unable to use either so exit
        Return False

    End Function

    ''' <summary>
    ''' Returns False without touching sMsg when HKLM cannot be read, or when repointing
    ''' InprocServer32 fails, which leaves CheckOCXRegistration to try HKCU.
    ''' </summary>
    Private Function IsRegisteredHKLM(ByRef sMsg As String) As Boolean

        ' A complete HKLM registration is kept and only its InprocServer32 path is repaired; an
        ' incomplete one is rebuilt when HKLM is writable.
        If Me.mbLocalMachineReadAccess Then

            'Check if completely installed
            If Me.AllKeysExist("HKLM") Then

                'Check whether ocx path in HKLM registry points to ocx file
                Dim subKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Classes\" & strCLSIDKey & "\InprocServer32", False)
                ' The default value of InprocServer32 is the registered OCX path; the "" fallback
                ' makes File.Exists return False when it is absent.
                Dim ocxPath As String = subKey.GetValue(Nothing, "")
                subKey.Close()
                ' An existing file at the registered path is accepted even when it differs from
                ' msPathToOCX, so a registration that points at another copy is left alone.
                If System.IO.File.Exists(ocxPath) Then Return True

                'Only write if we have access
                If Me.mbLocalMachineWriteAccess Then
                    ' Only the InprocServer32 default value is rewritten; ToolboxBitmap32 and the
                    ' TypeLib win32 entry keep the old path.
                    Return Me.WriteVal("HKLM", "SOFTWARE\Classes\" & strCLSIDKey & "\InprocServer32", "@", Me.msPathToOCX)
                Else
                    sMsg = "You need to have XPdfViewer.ocx at " & ocxPath & vbNewLine & "If you run the program from a CD, you could need to use another CD drive"
                    Return False
                End If
            Else  'Keys do not exist or have incomplete registration

                If Me.mbLocalMachineWriteAccess Then

                    ' On NT 5 and later, HKEY_CLASSES_ROOT merges per-user classes over the
                    ' machine ones, so a complete HKCU copy would be seen in place of a new HKLM
                    ' registration; that is why it is removed first.
                    If Me.IsOS_VersionW2KandAbove Then
                        'Only remove other user registration if we have write permission too
                        If Me.AllKeysExist("HKCU") Then
                            'Only use machine registration if we can remove registrations for other users too
                            If Me.DeleteRegKeys("HKCU") Then
                                ' InstallRegKeys overwrites every entry in the list, so a stale or
                                ' partial HKLM tree is repaired in place. If DeleteRegKeys stops
                                ' midway, some HKCU keys may already be gone, and the HKCU
                                ' fallback then finds an incomplete tree and rebuilds it only if
                                ' HKCU is writable.
                                If Me.InstallRegKeys("HKLM") Then Return True Else Return False
                            Else
                                'Unable to remove other user registration then fall back to user registration
                                If Me.IsRegisteredHKCU(sMsg) Then Return True Else Return False
                            End If
                        Else
                            'Not registered for other users so register for all machine users
                            If Me.InstallRegKeys("HKLM") Then Return True Else Return False
                        End If
                    Else
                        'Before WIndows XP unregistered other users has no effoect - they have lm registration through the system
                        If Me.InstallRegKeys("HKLM") Then Return True Else Return False
                    End If
                Else
                    'NB Never want to register for one user only if there is a system or machine registration incase that user shouldn't be able to use the software
                    If Me.IsOS_VersionW2KandAbove Then
                        'Fall back to current user registration
                        If Me.IsRegisteredHKCU(sMsg) Then Return True Else Return False
                    Else
                        ' Reached only on systems before NT 5 that lack HKLM write access;
                        ' per-user registration is not attempted there.
                        sMsg = "You need to have administrative or power user rights to use the software for the first time in order to allow COM component registration. Consult your IT department or Northwind Nautical Publishing."
                        Return False
                    End If
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns False with sMsg unchanged when the keys are incomplete and HKCU cannot be written, or
    ''' when repointing InprocServer32 fails.
    ''' </summary>
    Private Function IsRegisteredHKCU(ByRef sMsg As String) As Boolean

        ' Per-user registration is used only on NT 5 and later; older systems get a message
        ' instead.
        If Me.mbCurrentUserReadAccess Then
            If Me.IsOS_VersionW2KandAbove Then
                'Check if completely installed
                If Me.AllKeysExist("HKCU") Then

                    'Check whether ocx path in HKCU registry points to ocx file
                    Dim subKey As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Classes\" & strCLSIDKey & "\InprocServer32", False)
                    Dim ocxPath As String = subKey.GetValue(Nothing, "")
                    subKey.Close()
                    If System.IO.File.Exists(ocxPath) Then Return True

                    'Only write if we have access
                    If Me.mbCurrentUserWriteAccess Then
                        ' A successful repoint returns True, although only the InprocServer32
                        ' default value changes.
                        Return Me.WriteVal("HKCU", "SOFTWARE\Classes\" & strCLSIDKey & "\InprocServer32", "@", Me.msPathToOCX)
                    Else
                        sMsg = "You need to have XPdfViewer.ocx at " & ocxPath & vbNewLine & "If you run the program from a CD, you could need to use another CD drive"
                        Return False
                    End If
                ElseIf Me.mbCurrentUserWriteAccess Then
                    'Register for current user
                    If Me.InstallRegKeys("HKCU") Then Return True Else Return False
                End If

            Else
                ' The message is set, but the function still ends with its default False.
                sMsg = "You need to have administrative or power user rights to use the software for the first time in order to allow to write to the local machine registry for COM component registration. Consult your IT department or Northwind Nautical Publishing."
            End If
        Else
            ' Reached when opening the class key in HKCU threw. CheckOCXRegistration may call this
            ' method again after IsRegisteredHKLM already did, so sMsg ends up holding the message
            ' from the last call.
            sMsg = "You need to have administrative or power user rights to use the software for the first time in order to be able to access the local user or machine registry for COM component registration. Consult your IT department or Northwind Nautical Publishing."
        End If

    End Function

    'Copy the required entries to the registry. If Registry entry has a value, it gets 
    'tested before it gets overwritten, otherwise just a check if the key is already present.
    Private Function InstallRegKeys(ByVal strRegLocation As String) As Boolean

        ' WriteVal catches its own exceptions and each result here is discarded, so this runs
        ' through every entry and returns True even when some writes fail; a later AllKeysExist
        ' call is what reports the gap.
        Try

            ' Parents need not come first, because CreateSubKey creates missing parents; the order
            ' simply follows AllKeysExist.
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey, "@", "XpdfViewer Class")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\Control", "", "")
            ' The three entries that carry msPathToOCX are the ones AllKeysExist tests only for
            ' existence.
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\InprocServer32", "@", Me.msPathToOCX)
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\InprocServer32", "ThreadingModel", "Apartment")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\ProgID", "@", "Xpdf.XpdfViewer.3")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\VersionIndependentProgID", "@", "Xpdf.XpdfViewer")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\TypeLib", "@", "{23319180-2253-11D7-BD2E-08004608C318}")
            ' The suffix is appended to the path text, e.g. C:\App\viewer.ocx is stored as
            ' C:\App\viewer.ocx,1.
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\ToolboxBitmap32", "@", Me.msPathToOCX & ",1")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\Version", "@", "3.2")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\MiscStatus", "", "")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\MiscStatus\1", "@", "131473")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\Implemented Categories", "", "")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\Implemented Categories\{40FC6ED4-2438-11CF-A3DB-080036F12502}", "", "")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\Implemented Categories\{40FC6ED5-2438-11CF-A3DB-080036F12502}", "", "")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer", "@", "XpdfViewer Class")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer\CLSID", "@", "{4971A1E0-2254-11D7-BD2E-08004608C318}")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer\CurVer", "@", "Xpdf.XpdfViewer.3")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer.3", "@", "XpdfViewer Class")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer.3\CLSID", "@", "{4971A1E0-2254-11D7-BD2E-08004608C318}")
            ' Entries written with an empty name get no value, matching the existence-only checks
            ' in AllKeysExist.
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\\TypeLib", "", "")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strTypeLibKey, "", "")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strTypeLibKey & "\3.2", "", "")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strTypeLibKey & "\3.2\FLAGS", "", "")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strTypeLibKey & "\3.2\0", "", "")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strTypeLibKey & "\3.2\0\win32", "@", Me.msPathToOCX)
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strTypeLibKey & "\3.2\HELPDIR", "", "")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\\Interface", "", "")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey1, "", "")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey1 & "\ProxyStubClsid", "", "")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey1 & "\ProxyStubClsid32", "", "")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey1 & "\TypeLib", "", "")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey2, "", "")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey2 & "\ProxyStubClsid", "", "")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey2 & "\ProxyStubClsid32", "", "")
            Me.WriteVal(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey2 & "\TypeLib", "", "")

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Mirrors the key list of InstallRegKeys and AllKeysExist, each key after its subkeys, because
    ''' DeleteSubKey refuses a key that still has subkeys. DeleteKey ignores keys that are already
    ''' missing.
    ''' </summary>
    Private Function DeleteRegKeys(ByVal strRegLocation As String) As Boolean

        ' The first DeleteKey that throws, for example on denied access, ends the sequence with
        ' False and leaves every later key in place.
        Try

            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\Control")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\InprocServer32")
            ' The second delete of the same key changes nothing, since the key is already gone and
            ' missing keys are tolerated.
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\InprocServer32")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\ProgID")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\VersionIndependentProgID")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\TypeLib")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\ToolboxBitmap32")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\Version")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\MiscStatus\1")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\MiscStatus")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\Implemented Categories\{40FC6ED4-2438-11CF-A3DB-080036F12502}")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\Implemented Categories\{40FC6ED5-2438-11CF-A3DB-080036F12502}")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey & "\Implemented Categories")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strCLSIDKey)
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer\CLSID")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer\CurVer")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer.3\CLSID")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\\Xpdf.XpdfViewer.3")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strTypeLibKey & "\3.2\FLAGS")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strTypeLibKey & "\3.2\0\win32")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strTypeLibKey & "\3.2\0")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strTypeLibKey & "\3.2\HELPDIR")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strTypeLibKey & "\3.2")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strTypeLibKey)
            ' If the shared TypeLib container still holds other entries, this delete throws, the
            ' method returns False and the Interface keys below stay. IsRegisteredHKLM then falls
            ' back to IsRegisteredHKCU with a partly removed HKCU tree.
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\\TypeLib")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey1 & "\ProxyStubClsid")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey1 & "\ProxyStubClsid32")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey1 & "\TypeLib")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey1)
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey2 & "\ProxyStubClsid")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey2 & "\ProxyStubClsid32")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey2 & "\TypeLib")
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\" & Me.strInterfaceKey2)
            ' A throw here also returns False, but by then every key of this control in the hive
            ' has been removed.
            Me.DeleteKey(strRegLocation, "SOFTWARE\Classes\\Interface")

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Every OS check in this class goes through this overload, which needs only the Boolean.
    ''' </summary>
    Private Function IsOS_VersionW2KandAbove() As Boolean
        Dim sNameOfOS As String
        Return IsOS_VersionW2KandAbove(sNameOfOS)
    End Function

    ''' <summary>
    ''' Returns False only for the Win32Windows platform and for NT major versions 3 and 4. Every
    ''' other case returns True: NT 5 and 6, NT majors above 6, unknown platforms and any exception.
    ''' Example: version 6.1 takes Case 6 and returns True, while 10.0 matches no Case and reaches
    ''' the final Return True.
    ''' </summary>
    Private Function IsOS_VersionW2KandAbove(ByVal sNameOfOS As String) As Boolean
        Try
            Dim osInfo As OperatingSystem
            osInfo = Environment.OSVersion
            Select Case osInfo.Platform
                Case PlatformID.Win32Windows
                    ' The minor number only chooses the name; this platform returns False either
                    ' way.
                    Select Case osInfo.Version.Minor
                        Case 0
                            sNameOfOS = "Windows 95"
                        Case 10
                            Select Case osInfo.Version.Revision.ToString()
                                Case "2222A"
                                    sNameOfOS = "Windows 98 Second Edition"
                                Case Else
                                    sNameOfOS = "Windows 98"
                            End Select
                        Case 90
                            sNameOfOS = "Windows Me"
                    End Select
                    Return False
                Case PlatformID.Win32NT
                    Select Case osInfo.Version.Major
                        Case 3
                            sNameOfOS = "Windows NT 3.51"
                            Return False
                        Case 4
                            sNameOfOS = "Windows NT 4.0"
                            Return False
                        Case 5
                            If osInfo.Version.Minor = 0 Then
                                sNameOfOS = "Windows 2000"
                            ElseIf osInfo.Version.Minor = 1 Then
                                sNameOfOS = "Windows XP"
                            ElseIf osInfo.Version.Minor = 2 Then
                                sNameOfOS = "Windows Server 2003"
                            Else
                                sNameOfOS = "Version " & osInfo.Version.ToString()
                            End If
                            Return True
                        Case 6
                            If osInfo.Version.Minor = 0 Then
                                sNameOfOS = "Windows Vista"
                            Else
                                sNameOfOS = "Version " & osInfo.Version.ToString()
                            End If
                            Return True
                    End Select
            End Select
            ' Reached by NT versions outside 3 to 6 and by any other platform; they are all
            ' treated like NT 5 and later.
            Return True
        Catch ex As Exception
            ' An error while reading the version also counts as NT 5 or later, which sends callers
            ' down the branches that allow per-user registration.
            Return True
        End Try
    End Function


End Class
