' Switches the phone's sound profile between ring, vibrate and silent, and can optionally set call
' and ringer volume, write backlight and power timeouts to the registry, and launch a program.
' Main reads the current profile with SndGetSound only when cycling or toggling, then writes the
' chosen profile with SndSetSound. The volume and registry helpers run only when enough
' command-line arguments are given. The steps always run in this order: apply the profile, then
' the registry values, then the program launch.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Module PFSwitch
        ''' <summary>
        ''' Main always passes True for fSuppressUI, so the profile changes without the system
        ''' showing any UI.
        ''' </summary>
        Private Declare Function SndSetSound Lib "aygshell.dll" (ByVal seSoundEvent As SoundEvent, ByRef pSoundFileInfo As SNDFILEINFO, ByVal fSuppressUI As Boolean) As UInteger
        Private Declare Function SndGetSound Lib "aygshell.dll" (ByVal seSoundEvent As SoundEvent, ByRef pSoundFileInfo As SNDFILEINFO) As UInteger
        Private Declare Function waveOutSetVolume Lib "coredll.dll" (ByVal device As IntPtr, ByVal volume As Integer) As Integer
        ''' <summary>
        ''' The empty body is never run, because DllImport binds the call to the native coredll
        ''' function, which reloads audio settings from the registry.
        ''' </summary>
        <System.Runtime.InteropServices.DllImport("coredll")> Private Sub AudioUpdateFromRegistry()
        End Sub

        ''' <summary>
        ''' The field order and the two 260-character inline buffers set the marshalled layout, so
        ''' they must stay as they are for SndGetSound to fill the struct and SndSetSound to read
        ''' it.
        ''' </summary>
        Private Structure SNDFILEINFO
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> _
            Private szPathNameNative As String
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> _
            Private szDisplayNameNative As String

            ''-- sstType, [out, optional] A value of type SOUNDTYPE that represents the current sound setting.
            ''-- SST_NONE (0x3) Set silent mode.
            ''-- SST_BUZZER (0x0) Enable sound.
            ''-- SST_FILE (0x1) Enable sound with custom file.
            ''-- SST_VIBRATE (0x2) Set vibration mode.
            Dim sstType As SoundType
        End Structure

        ''' <summary>
        ''' The numbers are passed to aygshell as they are, so they must keep matching the native
        ''' sound types listed in the SNDFILEINFO comments.
        ''' </summary>
        Public Enum SoundType
            [On] = &H0
            File = &H1
            Vibrate = &H2
            None = &H3
        End Enum

        ''' <summary>
        ''' Main only ever uses All, which reads or writes one profile for every sound event at
        ''' once.
        ''' </summary>
        Public Enum SoundEvent
            All = &H0
            RingLine1 = &H1
            RingLine2 = &H2
            KnownCallerLine1 = &H3
            RoamingLine1 = &H4
            RingVoip = &H5
        End Enum


        Sub Main(ByVal sArgs() As String)
            ' Starting from Nothing leaves sstType at 0, which is SoundType.On, so an unrecognised
            ' first argument still ends up turning sound on.
            Dim pSndFileInfo As SNDFILEINFO = Nothing
            If sArgs.Length = 0 Then
                'no args, cycle through normal, vibe and silent
                SndGetSound(SoundEvent.All, pSndFileInfo)
                ' With no arguments the profile cycles On → Vibrate → None → On, and a custom-file
                ' profile (File) goes back to plain On.
                Select Case pSndFileInfo.sstType
                    Case SoundType.On
                        pSndFileInfo.sstType = SoundType.Vibrate
                    Case SoundType.File
                        pSndFileInfo.sstType = SoundType.On
                    Case SoundType.Vibrate
                        pSndFileInfo.sstType = SoundType.None
                    Case SoundType.None
                        pSndFileInfo.sstType = SoundType.On
                End Select
            Else
                ' The match on the first argument is case-sensitive, so for example "Normal"
                ' matches no case and falls back to On.
                Select Case sArgs(0)
                    Case "normal"
                        pSndFileInfo.sstType = SoundType.On
                        ' Volume arguments are read only when at least three arguments are given:
                        ' argument 1 is call volume and argument 2 is ringer volume, both on a
                        ' 0–101 scale.
                        If sArgs.Length > 2 Then
                            ' Val reads the leading number and gives 0 for text, so "45" maps to
                            ' the 31–50 band and calls MySetVolume(4), while "abc" selects the
                            ' lowest band; a value outside every band changes nothing.
                            Dim callVolume As Double = Val(sArgs(1))
                            If callVolume >= 0 And callVolume <= 10 Then
                                MySetVolume(0)
                            ElseIf callVolume >= 11 And callVolume <= 30 Then
                                MySetVolume(2)
                            ElseIf callVolume >= 31 And callVolume <= 50 Then
                                MySetVolume(4)
                            ElseIf callVolume >= 51 And callVolume <= 70 Then
                                MySetVolume(6)
                            ElseIf callVolume >= 71 And callVolume <= 90 Then
                                MySetVolume(8)
                            ElseIf callVolume >= 91 And callVolume <= 101 Then
                                MySetVolume(10)
                            End If

                            ' Each ringer band passes both a registry level and a step from 0 to
                            ' 5; for example 60 falls in the 51–70 band and writes &H99999999 with
                            ' step 3.
                            Dim ringerVolume As Double = Val(sArgs(2))
                            If ringerVolume >= 0 And ringerVolume <= 10 Then
                                RingerSetVolume(&H0, 0)
                            ElseIf ringerVolume >= 11 And ringerVolume <= 30 Then
                                RingerSetVolume(&H33333333, 1)
                            ElseIf ringerVolume >= 31 And ringerVolume <= 50 Then
                                RingerSetVolume(&H66666666, 2)
                            ElseIf ringerVolume >= 51 And ringerVolume <= 70 Then
                                RingerSetVolume(&H99999999, 3)
                            ElseIf ringerVolume >= 71 And ringerVolume <= 90 Then
                                RingerSetVolume(&HCCCCCCCC, 4)
                            ElseIf ringerVolume >= 91 And ringerVolume <= 101 Then
                                RingerSetVolume(&HFFFFFFFF, 5)
                            End If

                        End If
                    Case "vibe"
                        pSndFileInfo.sstType = SoundType.Vibrate
                    Case "silent"
                        pSndFileInfo.sstType = SoundType.None
                    ' Anything other than On becomes On, so this toggles only between ringing and
                    ' vibrate.
                    Case "onorvibe"
                        SndGetSound(SoundEvent.All, pSndFileInfo)
                        Select Case pSndFileInfo.sstType
                            Case SoundType.On
                                pSndFileInfo.sstType = SoundType.Vibrate
                            Case SoundType.File
                                pSndFileInfo.sstType = SoundType.On
                            Case SoundType.Vibrate
                                pSndFileInfo.sstType = SoundType.On
                            Case SoundType.None
                                pSndFileInfo.sstType = SoundType.On
                        End Select
                    ' Same as onorvibe, but ringing switches to silent instead of vibrate.
                    Case "onoroff"
                        SndGetSound(SoundEvent.All, pSndFileInfo)
                        Select Case pSndFileInfo.sstType
                            Case SoundType.On
                                pSndFileInfo.sstType = SoundType.None
                            Case SoundType.File
                                pSndFileInfo.sstType = SoundType.On
                            Case SoundType.Vibrate
                                pSndFileInfo.sstType = SoundType.On
                            Case SoundType.None
                                pSndFileInfo.sstType = SoundType.On
                        End Select
                End Select
            End If

            'Pocket PC 2000, 2002, and 2003 notes:
            'The following specific sound types cannot be set through the SndSetSound function in these operating systems:
            '* Call connect/hangup
            '* Busy line
            '* Low battery
            SndSetSound(SoundEvent.All, pSndFileInfo, True)
            ' Timeouts and brightness are written only when exactly 14 arguments are given, using
            ' arguments 5 to 13; a blank argument is skipped, and a non-numeric one makes CInt
            ' throw before any later value is written.
            If sArgs.Length = 14 Then
                If sArgs(5) <> "" Then WriteRegistry("HKCU", "ControlPanel\Backlight", "ACTimeout", CInt(sArgs(5)))
                If sArgs(6) <> "" Then WriteRegistry("HKCU", "ControlPanel\Backlight", "ACTimeoutUnchecked", CInt(sArgs(6)))
                If sArgs(7) <> "" Then WriteRegistry("HKCU", "ControlPanel\Backlight", "BatteryTimeout", CInt(sArgs(7)))
                If sArgs(8) <> "" Then WriteRegistry("HKCU", "ControlPanel\Backlight", "BatteryTimeoutUnchecked", CInt(sArgs(8)))
                If sArgs(9) <> "" Then WriteRegistry("HKCU", "ControlPanel\Backlight", "Brightness", CInt(sArgs(9)))
                ' The suspend timeouts are machine-wide, so these values go under
                ' HKEY_LOCAL_MACHINE rather than the current user.
                If sArgs(10) <> "" Then WriteRegistry("HKLM", "System\CurrentControlSet\Control\Power\Timeouts", "ACSuspendTimeout", CInt(sArgs(10)))
                If sArgs(11) <> "" Then WriteRegistry("HKLM", "System\CurrentControlSet\Control\Power\Timeouts", "BattSuspendTimeout", CInt(sArgs(11)))
                If sArgs(12) <> "" Then WriteRegistry("HKLM", "System\CurrentControlSet\Control\Power\Timeouts", "ACSuspendTimeoutSave", CInt(sArgs(12)))
                If sArgs(13) <> "" Then WriteRegistry("HKLM", "System\CurrentControlSet\Control\Power\Timeouts", "BattSuspendTimeoutSave", CInt(sArgs(13)))
            End If

            ' Argument 3 is the program to start and argument 4 its arguments; the launch comes
            ' after all sound and registry changes.
            If sArgs.Length > 4 Then
                If sArgs(3) <> "" Then Process.Start(sArgs(3), sArgs(4))
            End If
        End Sub

    ''' <summary>
    ''' Maps the even levels 2–10 to one of five equal steps of the full range, and any other level,
    ''' including 0, to silence.
    ''' </summary>
    Public Sub MySetVolume(ByVal level As Integer)
        Dim vol As Long
        Select Case level
            Case 2
                vol = &H33333333L
            Case 4
                vol = &H66666666
            Case 6
                vol = &H99999999
            Case 8
                vol = &HCCCCCCCC
            Case 10
                vol = &HFFFFFFFF
            Case Else
                vol = &H0
        End Select
        ' Device 0 is passed, and each half of the value sets one channel (left in the low word,
        ' right in the high word), so a repeated-digit pattern such as &H66666666 sets both
        ' channels to the same level.
        waveOutSetVolume(IntPtr.Zero, vol)
    End Sub

    ''' <summary>
    ''' Stores the ringer level and its step in two user registry keys, then asks the audio system
    ''' to reload them, so the registry writes must come before AudioUpdateFromRegistry.
    ''' </summary>
    Public Sub RingerSetVolume(ByVal ringer As Integer, initVol As Integer)
        '''saves to registry "ControlPanel\Volume"
        Dim myReg As Microsoft.Win32.RegistryKey
        Dim rKeyVolume As String = "ControlPanel\Volume"
        Dim rKeyRing As String = "ControlPanel\SoundCategories\Ring"
        Dim cu As RegistryKey = Microsoft.Win32.Registry.CurrentUser
        ' The key is opened writable, or created, closed and opened again, so that myReg is always
        ' a writable handle before SetValue.
        myReg = cu.OpenSubKey(rKeyVolume, True)
        If myReg Is Nothing Then
            cu.CreateSubKey(rKeyVolume).Close()
            myReg = cu.OpenSubKey(rKeyVolume, True)
        End If
        myReg.SetValue("Ringer", ringer)
        myReg.Close()
        ' The same open-or-create steps are repeated for the ring sound category, which holds the
        ' 0–5 step.
        myReg = cu.OpenSubKey(rKeyRing, True)
        If myReg Is Nothing Then
            cu.CreateSubKey(rKeyRing).Close()
            myReg = cu.OpenSubKey(rKeyRing, True)
        End If
        myReg.SetValue("InitVol", initVol)
        myReg.Close()
        ''update the volume properties
        AudioUpdateFromRegistry()
        cu.Close()
    End Sub

    ''' <summary>
    ''' Writes one integer value, creating the subkey if it is missing, and closes both the subkey
    ''' and the root key afterwards.
    ''' </summary>
    Public Sub WriteRegistry(ByVal hive As String, ByVal subKey As String, ByVal valueName As String, ByVal value As Integer)
        Dim myReg as Microsoft.Win32.RegistryKey
        ' Any hive other than "HKCU" writes under HKEY_LOCAL_MACHINE.
        If hive = "HKCU" Then
            Dim cu As RegistryKey = Microsoft.Win32.Registry.CurrentUser
            myReg = cu.OpenSubKey(subKey, True)
            If myReg Is Nothing Then
                cu.CreateSubKey(subKey).Close()
                myReg = cu.OpenSubKey(subKey, True)
            End If
            myReg.SetValue(valueName, value)
            myReg.Close()
            cu.Close()
        Else
            '''HKEY_LOCAL_MACHINE
            Dim hklm As RegistryKey = Microsoft.Win32.Registry.LocalMachine
            myReg = hklm.OpenSubKey(subKey, True)
            If myReg Is Nothing Then
                hklm.CreateSubKey(subKey).Close()
                myReg = hklm.OpenSubKey(subKey, True)
            End If
            myReg.SetValue(valueName, value)
            myReg.Close()
            hklm.Close()
        End If
    End Sub

End Module
