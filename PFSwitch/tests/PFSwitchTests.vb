Imports System.IO
Imports Microsoft.Win32
Imports Xunit

' Runs PFSwitch's own Main in a fresh working directory, where the phone stand-in keeps the
' `sound` and `volume` files.
Public Class PFSwitchTests
    Implements IDisposable

    ''' <summary>
    ''' Dispose switches back to this directory before deleting work, so the recursive delete never
    ''' removes the directory the process is still running in.
    ''' </summary>
    Private ReadOnly home As String = Directory.GetCurrentDirectory()
    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own random directory and no
    ''' sound, volume or launched file carries over from another test.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(work)
        Directory.SetCurrentDirectory(work)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.SetCurrentDirectory(home)
        Directory.Delete(work, True)
    End Sub

    ''' <summary>
    ''' Returning the trimmed file text lets tests compare plain SoundType codes, such as "2" for
    ''' vibrate.
    ''' </summary>
    Private Shared Function Run(ParamArray args() As String) As String
        PFSwitch.Main(args)
        Return File.ReadAllText("sound").Trim()
    End Function

    ''' <summary>
    ''' "Ringer" is read from ControlPanel\Volume and any other name from SoundCategories\Ring, the
    ''' same keys RingerSetVolume writes.
    ''' </summary>
    Private Shared Function Ringer(name As String) As Object
        Return Registry.CurrentUser.OpenSubKey(If(name = "Ringer", "ControlPanel\Volume", "ControlPanel\SoundCategories\Ring")).GetValue(name)
    End Function

    ''' <summary>
    ''' Trace of a row: "2" is Vibrate, which the cycle turns into None, read back as "3". A custom
    ''' file "1" goes to "0", not to vibrate.
    ''' </summary>
    <Theory>
    <InlineData(Nothing, "2")>
    <InlineData("0", "2")>
    <InlineData("1", "0")>
    <InlineData("2", "3")>
    <InlineData("3", "0")>
    Public Sub NoArgumentsCyclesNormalVibrateSilent(before As String, after As String)
        If before IsNot Nothing Then File.WriteAllText("sound", before)
        Assert.Equal(after, Run())
    End Sub

    <Theory>
    <InlineData("normal", "0")>
    <InlineData("vibe", "2")>
    <InlineData("silent", "3")>
    Public Sub ProfileArgumentSetsSoundAndLeavesVolume(profile As String, sound As String)
        ' Starting from "1" shows each profile replaces the state instead of cycling it. With one
        ' argument the volume branch, which needs more than two, never runs.
        File.WriteAllText("sound", "1")
        Assert.Equal(sound, Run(profile))
        Assert.False(File.Exists("volume"))
    End Sub

    ''' <summary>
    ''' Passing the same text for both volumes checks both ladders at once. For example "60" falls
    ''' in 51 to 70, giving &amp;H99999999 for the wave volume and Ringer, with InitVol 3.
    ''' </summary>
    <Theory>
    <InlineData("0", &H0, 0)>
    <InlineData("20", &H33333333, 1)>
    <InlineData("40", &H66666666, 2)>
    <InlineData("60", &H99999999, 3)>
    <InlineData("80", &HCCCCCCCC, 4)>
    <InlineData("101", &HFFFFFFFF, 5)>
    Public Sub NormalWithVolumesSetsCallAndRingerBands(volume As String, wave As Integer, initVol As Integer)
        Assert.Equal("0", Run("normal", volume, volume))
        Assert.Equal(String.Format("0x{0:X8}", wave), File.ReadAllText("volume").Trim())
        Assert.Equal(Of Object)(wave, Ringer("Ringer"))
        Assert.Equal(initVol, Ringer("InitVol"))
    End Sub

    <Theory>
    <InlineData("102")>
    <InlineData("10.5")>
    Public Sub VolumeOutsideEveryBandIsLeftAlone(volume As String)
        ' The first run sets a known 20 band. Then 102 is above 101 and 10.5 lies between 10 and
        ' 11, so nothing may change.
        Run("normal", "20", "20")
        Run("normal", volume, volume)
        Assert.Equal("0x33333333", File.ReadAllText("volume").Trim())
        Assert.Equal(1, Ringer("InitVol"))
    End Sub

    ''' <summary>
    ''' Only state "0" moves away from normal. States 1, 2 and 3 all return to "0".
    ''' </summary>
    <Theory>
    <InlineData("onorvibe", "0", "2")>
    <InlineData("onorvibe", "1", "0")>
    <InlineData("onorvibe", "2", "0")>
    <InlineData("onorvibe", "3", "0")>
    <InlineData("onoroff", "0", "3")>
    <InlineData("onoroff", "1", "0")>
    <InlineData("onoroff", "2", "0")>
    <InlineData("onoroff", "3", "0")>
    Public Sub TogglesBetweenNormalAndTheOther(toggle As String, before As String, after As String)
        File.WriteAllText("sound", before)
        Assert.Equal(after, Run(toggle))
    End Sub

    <Fact>
    Public Sub FourteenArgumentsWriteTimeoutsAndSkipEmptyOnes()
        ' Index 5 "11" maps to ACTimeout, 7 to BatteryTimeout, 9 to Brightness, 10 to
        ' ACSuspendTimeout and 13 to BattSuspendTimeoutSave. Empty indexes 1 to 4 skip the volumes
        ' and the launch.
        Run("vibe", "", "", "", "", "11", "", "13", "14", "15", "16", "", "18", "19")
        Dim backlight = Registry.CurrentUser.OpenSubKey("ControlPanel\Backlight")
        Dim power = Registry.LocalMachine.OpenSubKey("System\CurrentControlSet\Control\Power\Timeouts")
        Assert.Equal(11, backlight.GetValue("ACTimeout"))
        Assert.Equal(13, backlight.GetValue("BatteryTimeout"))
        Assert.Equal(15, backlight.GetValue("Brightness"))
        Assert.Equal(16, power.GetValue("ACSuspendTimeout"))
        Assert.Equal(19, power.GetValue("BattSuspendTimeoutSave"))
        ' Every value here is empty, so nothing is written and ACTimeout still holds 11.
        Run("vibe", "", "", "", "", "", "", "", "", "", "", "", "", "")
        Assert.Equal(11, Registry.CurrentUser.OpenSubKey("ControlPanel\Backlight").GetValue("ACTimeout"))
    End Sub

    <Fact>
    Public Sub NonNumericTimeoutStopsTheRestAndTheLaunch()
        ' "21" at index 5 is written, then CInt("x") at index 6 throws. This stops index 7 and the
        ' launch of index 3.
        Dim args = New String() {"silent", "", "", "/usr/bin/touch", "launched", "21", "x", "23", "", "", "", "", "", ""}
        Assert.Throws(Of InvalidCastException)(Sub() PFSwitch.Main(args))
        Dim backlight = Registry.CurrentUser.OpenSubKey("ControlPanel\Backlight")
        Assert.Equal(21, backlight.GetValue("ACTimeout"))
        Assert.NotEqual(23, backlight.GetValue("BatteryTimeout"))
        ' The pause lets a wrongly started process create its file before its absence is checked.
        Threading.Thread.Sleep(500)
        Assert.False(File.Exists("launched"))
    End Sub

    <Fact>
    Public Sub FiveArgumentsStartTheProgramAfterTheChange()
        Assert.Equal("3", Run("silent", "", "", "/usr/bin/touch", "launched"))
        Dim waited = 0
        ' Process.Start does not wait for the program, so this polls every 50 ms for up to 5000
        ' ms.
        While Not File.Exists("launched") AndAlso waited < 5000
            Threading.Thread.Sleep(50)
            waited += 50
        End While
        Assert.True(File.Exists("launched"))
    End Sub

End Class
