''' <summary>
''' Maps an identifier for a startup entry to a fixed English description and piece of advice for
''' display. The single function tests the input against hard-coded keys in order and returns the
''' text of the first match, or a fixed fallback when nothing matches. Keys take four forms: full
''' paths under the System32 Tasks folder, full paths of .job files under the Windows Tasks folder,
''' bare shortcut file names ending in .lnk, and plain entry names. The class holds no state, so
''' calls are independent and can be made in any order.
''' </summary>
Public Class StartupData
    ''' <summary>
    ''' Returns a description for request. The caller must pass the key in the same form the table
    ''' uses, because a full path to a shortcut or a bare task name will not match. An empty string
    ''' matches nothing and yields the fallback. Nothing gets past the leading equality tests, since
    ''' Visual Basic compares Nothing as an empty string, but then throws a NullReferenceException
    ''' at the first StartsWith call.
    ''' </summary>
    Function GetDetails(ByVal request As String) As String
        ' Select Case True evaluates each Case expression from top to bottom and runs only the
        ' first one that is True. Order therefore decides the result whenever more than one test
        ' matches the same input, so a prefix test placed above an exact test for a longer key
        ' wins for that key.
        Select Case True
            ' Exact tests use the = operator, which is case-sensitive under the language default
            ' Option Compare Binary. A path read back in lower case, such as one starting
            ' c:\windows, fails every exact test.
            Case request = "C:\Windows\System32\Tasks\Clean System Memory"
                Return "Allows CleanMem to periodically free memory. Essential for CleanMem to function."
            Case request = "C:\Windows\System32\Tasks\Scheduled Update for Ask Toolbar"
                Return "Allows the Ask toolbar to automatically update itself. Removal of toolbar is recommended."
            Case request = "C:\Windows\System32\Tasks\RMSmartUpdate"
                Return "Automatically checks for updates for Registry Mechanic."
            Case request = "C:\Windows\System32\Tasks\Microsoft_Hardware_Launch_IPoint_exe"
                Return "Handles auto launching for software associated with Microsoft Mouse/Keyboard hardware."
            Case request = "C:\Windows\System32\Tasks\Microsoft_Hardware_Launch_IPoint_exe"
                Return "Handles auto launching for software associated with Microsoft Mouse/Keyboard hardware."
            ' This is a prefix test, so any task whose full path begins with this text matches,
            ' whatever characters follow the prefix. String.StartsWith with a single string
            ' argument compares case-sensitively using the current culture, so case must also
            ' agree here.
            Case request.StartsWith("C:\Windows\System32\Tasks\GoogleUpdate")
                Return "A component of the Google updater. Can be safely removed."
            ' The same prefix rule applies to the second updater family. Every task file name that
            ' extends this prefix lands on the one description, so the caller cannot tell those
            ' tasks apart by the returned text.
            Case request.StartsWith("C:\Windows\System32\Tasks\AdobeAAM")
                Return "A component of the Adobe updater. Can be safely removed."
            Case request = "C:\Windows\System32\Tasks\Microsoft_Hardware_Launch_IPoint_exe"
                Return "Handles auto launching for software associated with Microsoft Mouse/Keyboard hardware."
            Case request = "C:\Windows\System32\Tasks\CCleanerSkipUAC"
                Return "Allows CCleaner to run without showing the UAC prompt."
            ' From here the keys are shortcut file names with no folder. The caller must strip the
            ' directory before calling, because a full path that ends in this name fails the exact
            ' test.
            Case request = "Dropbox.lnk"
                Return "Begins service that syncs files in your Dropbox folder"
            Case request = "NETGEAR WNA3100 Smart Wizard.lnk"
                Return "Launches Netgear USB wireless adapter. If you use the adapter to connect to a network, do not remove."
            Case request = "EvernoteClipper.lnk"
                Return "Automatically starts Evernote software. Can be safely removed."
            Case request = "EvernoteTray.lnk"
                Return "Automatically starts Evernote software. Can be safely removed."
            ' Paths under C:\Windows\Tasks are kept separate from the System32 Tasks keys above.
            ' This prefix test matches any file in this folder whose name starts with the given
            ' text, whatever extension follows.
            Case request.StartsWith("C:\Windows\Tasks\AdobeAAM")
                Return "A component of the Adobe updater. Can be safely removed."
            ' Exact .job keys include the extension, so the same task name without .job does not
            ' match and falls through to the fallback.
            Case request = "C:\Windows\Tasks\at1.job"
                Return "This file is often associated with a trojan and should be removed"
            Case request = "C:\Windows\Tasks\GlaryInitialize.job"
                Return "Used to automatically load Glary Utilities software. Removal recommended."
            Case request = "C:\Windows\Tasks\AppleSoftwareUpdate.job"
                Return "Used to automatically update Apple software. Can be safely removed."
            Case request = "C:\Windows\Tasks\at2.job"
                Return "This file is often associated with a trojan and should be removed"
            ' Each drive letter has its own exact key that returns the same text. A task for a
            ' volume letter not listed here, for example H, returns the fallback.
            Case request = "C:\Windows\Tasks\Defraggler Volume C Task.job"
                Return "Sets Defraggler to defragment your hard drive on a schedule"
            Case request = "C:\Windows\Tasks\Defraggler Volume E Task.job"
                Return "Sets Defraggler to defragment your hard drive on a schedule"
            Case request = "C:\Windows\Tasks\Defraggler Volume F Task.job"
                Return "Sets Defraggler to defragment your hard drive on a schedule"
            Case request = "C:\Windows\Tasks\Defraggler Volume G Task.job"
                Return "Sets Defraggler to defragment your hard drive on a schedule"
            ' The System32 prefix test above cannot catch these entries because the folder
            ' differs. Each .job updater file in this folder therefore needs its own exact key
            ' here.
            Case request = "C:\Windows\Tasks\Google Software Updater.job"
                Return "A component of the Google updater. Can be safely removed."
            Case request = "C:\Windows\Tasks\GoogleUpdateTaskMachineUA.job"
                Return "A component of the Google updater. Can be safely removed."
            Case request = "C:\Windows\Tasks\GoogleUpdateTaskMachineCore.job"
                Return "A component of the Google updater. Can be safely removed."
            Case request = "C:\Windows\Tasks\Google Software Updater.job"
                Return "A component of the Google updater. Can be safely removed."
            ' Any path made of this prefix plus further characters returns here. The MachineUA and
            ' MachineCore keys above do not share the prefix, so the exact tests and this prefix
            ' test never compete for the same input.
            Case request.StartsWith("C:\Windows\Tasks\GoogleUpdateTaskUser")
                Return "Used to keep Google Chrome up to date."
            Case request.StartsWith("C:\Windows\Tasks\RockmeltUpdateTaskUser")
                Return "Used to keep Rockmelt up to date."
            ' From here the keys are plain entry names with no path, compared whole and in the
            ' case shown.
            Case request = "RESTART_STICKY_NOTES"
                Return "Open desktop sticky notes that were present on shutdown."
            Case request = "Trend Micro Client Framework"
                Return "Used by Trend Micro Titanium Security 2010 and other Trend Micro anti-virus and firewall products at system start. Do not remove."
            Case request = "RESTART_STICKY_NOTES"
                Return "Starts the Windows Sticky Notes service. Needed to restore previously saved notes."
            Case request = "Trend Micro Titanium"
                Return "Used by Trend Micro Titanium Security 2010 and other Trend Micro anti-virus and firewall products at system start. Do not remove."
            Case request = "Adobe ARM"
                Return "The update manager for Adobe products such as Reader and Flash. Can be safely removed."
            ' Several differently named keys share one description, so the returned text alone
            ' does not identify which key matched.
            Case request = "alcmtr"
                Return "A component of the Realtek audio drivers. Used by Realtek to gather data about customers. Can be safely removed."
            Case request = " RTHDVCPL"
                Return "A component of the Realtek audio drivers. Used by Realtek to gather data about customers. Can be safely removed."
            Case request = "Google Quick Search Box"
                Return "Adds a Google Search ""widget"" to the Windows task bar. Can be safely removed."
            Case request = "uTorrent"
                Return "Popular Bittorrent Client, can be safely deleted to increase performance and reduce internet usage."
            Case request = "QuickTime Task"
                Return "Launches Apple Quicktime on startup to check for updates and allow quick loading. Removal recommended."
            Case request = "SUPERAntiSpyware"
                Return "Runs SuperAntiSpyware on startup. This key is optional and can be safely deleted."
            Case request = "BitTorrent"
                Return "Popular Bittorrent Client, can be safely deleted to increase performance and reduce internet usage."
            ' Keys that end in .exe or .dll are still plain names. The extension is part of the
            ' key and must be present in request for the test to match.
            Case request = "iexpl0re.exe"
                Return "Associated with the RBOT-SD worm - Should be removed, computer should be scanned for viruses."
            Case request = "Services.dll"
                Return "Possibly added by computer worm. Recommended you remove it - scan system."
            Case request = "ISUSPM"
                Return "InstallShield Update Service Scheduler. Can be safely removed."
            Case request = "igfxtray"
                Return "Provides easy access to graphics card control panel for Intel chipsets. Can be safely removed."
            Case request = "igfxpers"
                Return "Provides easy access to graphics card control panel for Intel chipsets. Can be safely removed."
            Case request = "persistence"
                Return "Provides easy access to graphics card control panel for Intel chipsets. Can be safely removed."
            Case request = "ADGJdet"
                Return "Auto-detection for headphones. Can be safely removed."
            Case request = "Adobe Gamma Loader"
                Return "Used by designers to calibrate monitor colors across all software. Not required for average user."
            Case request = "Adobe Reader Speed Launch"
                Return "Allows faster launch of Adobe Reader. Not required and can be removed to increase system startup speed."
            Case request = "Adobe SpeedLaunch"
                Return "Allows faster launch of Adobe products. Can be safely removed."
            ' Exact keys are compared as whole strings, so a short key such as this one does not
            ' match longer names that merely contain it.
            Case request = "Activation"
                Return "Part of Microsoft Money. Not necessary to run Micrsoft Money correctly."
            Case request = "Aim"
                Return "Automatically runs AIM messenger on startup. Not required."
            Case request = "atiptaxx"
                Return "Controller for inbuilt audio - not required and can be safely removed."
            Case request = "Cmaudio"
                Return "Controller for inbuilt audio - not required and can be safely removed."
            Case request = "CTDVDDet"
                Return "Auto-detect and play DVD with certain software - not required."
            Case request = "cftmon.exe"
                Return "Alternate language input driver for Office XP - Not required but cannot usually be removed."
            Case request = "CTHELPER"
                Return "Plugin manager for creative drivers - may not be required."
            Case request = "jusched-Java Quick Start"
                Return "Autostarts certain Java components - Not Required!"
            Case request = "UfSeAgnt.exe"
                Return "Component of Trend Micro Internet Security. Should NOT be deleted."
            Case request = "CTsysVol"
                Return "Creative sound card volume controls. Can be safely removed."
            Case request = "CTsysVol"
                Return "Creative sound card volume controls. Can be safely removed."
            ' The apostrophe is part of this key, so a name written without it falls through to
            ' the fallback.
            Case request = "Malwarebytes' Anti-Malware"
                Return "Sets Malwarebytes Anti-Malware real time protection module to start with Windows."
            Case request = "avast5"
                Return "Launches avast5 antivirus to protect your computer. Do not remove if avast is installed."
            Case request = "SunJavaUpdateSched"
                Return "Runs the Java Runtime Environment update checker when Windows starts. Can be safely removed."
            Case request = "Google Update"
                Return "Runs at startup to update Google Software, such as Chrome."
            Case request = "IntelliPoint"
                Return "Provides Microsoft Standard Mouse/Keyboard software to have additional features."
            Case request = "itype"
                Return "Provides Microsoft Standard Mouse/Keyboard software to have additional features."
            Case request = "Flock Update"
                Return "Automatically updates Flock web browser in the background."
            Case request = "iTunesHelper"
                Return "Loads certain iTunes components into memory to decrease iTunes loading time. Can be safely removed."
            Case request = "SSDMonitor"
                Return "Used by PCTools software such as Registry Mechanic or Spyware doctor to monitor your system."
            Case request = "InternodeUsage"
                Return "Provides Internode customers with monthly internet usage information. Removal optional."
            Case request = "CCEnhancer"
                Return "Downloads the latest CCleaner definitions on system start. Removal optional."
            Case request = "mspy2002"
                Return "Microsoft's Input Message Editor for translating Japanese/Chinese text within Internet Explorer. Can be safely removed."
            Case request = "StartCCC"
                Return "AMD Catalyst Control Center for managing graphics configuration. Can be safely removed."
            Case request = "Sidebar"
                Return "Launches your sidebar applications/gadgets on the Windows desktop."
            Case request = "LchDrvKey"
                Return "Provides support for additional keys and configuration options on Genius branded keyboards. May be required."
            Case request = "MSC"
                Return "Launches Microsoft Security Essentials components. Do not remove."
            Case request = "KiesHelper"
                Return "Associated with the firmware for Samsung devices. Can be safely removed."
            Case request = "KiesTrayAgent"
                Return "Associated with the firmware for Samsung devices. Can be safely removed."
            Case request = "KiesPreload"
                Return "Associated with the firmware for Samsung devices. Can be safely removed."
            Case request = "KiesAirMessage"
                Return "Associated with the firmware for Samsung devices. Can be safely removed."
            Case request = "NUSB3MON"
                Return "Related to USB 3.0 drivers provided by NEC Electronics. Can be safely removed."
            Case request = "msnmsgr"
                Return "Launches Windows Live Messenger. Can be safely removed."
            Case request = "Everything"
                Return "Starts ""Everything"" desktop file search engine. Can be safely removed."
            Case request = "MGSysCtrl"
                Return "Starts MSI System Control Panel. Can be safely removed."
            Case request = "cFosSpeed"
                Return "Associated with cFosSpeed Internet Accelerator. Can be safely removed."
            Case request = "Xvid"
                Return "Automatic updater for the Xvid video codec. Can be safely removed."
            Case request = "NokiaOviSuite2"
                Return "Associated with firmware for some Nokia phones. Can be safely removed."
            Case request = "PowerArchiver Tray"
                Return "Launches PowerArchiver file compression software. Can be safely removed."
            Case request = "LightScribe Control Panel"
                Return "Provides access to the LightScribe settings via the system tray. Can be safely removed."
            ' This key sits apart from the related names above, but its position has no effect on
            ' the result. No other test can match it, because every prefix test begins with a
            ' drive path.
            Case request = "KiesPDLR"
                Return "Associated with the firmware for Samsung devices. Can be safely removed."
            ' This branch is reached when no earlier test is True, including for empty input.
            ' Callers can compare the result against this exact text to detect an unrecognised
            ' entry, since no key above returns it.
            Case Else
                Return "Unknown Item."
        End Select
    End Function

End Class
