' Runs the built InstallerAssistant.exe under mono, as a separate process, and checks two things:
' whether it exits by itself within eight seconds, and what happened to skin_xml.xml. Each test
' makes fresh temporary folders with NewFolder, writes skin files into them, calls Run with a mode
' letter and folder arguments, then inspects the files. Run copies the program into its working
' folder every time, so uninstall acts on the folder that holds the program.
Imports System.IO

''' <summary>
''' I1 to I3: the built InstallerAssistant.exe run under Mono, as the installer runs it.
''' </summary>
Public Class InstallerAssistantTests

    ''' <summary>Runs a copy of the program in folder; True when it closed by itself.</summary>
    Private Shared Function Run(ByVal folder As String, ByVal arguments As String) As Boolean
        Dim program As String = Path.Combine(folder, "InstallerAssistant.exe")
        ' Overwrite is on because the uninstall test runs the program twice in one folder, and the
        ' second copy would otherwise fail.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "InstallerAssistant.exe"), program, True)
        Dim info As New ProcessStartInfo("mono", """" & program & """ " & arguments) With {.UseShellExecute = False, .WorkingDirectory = folder}
        Using p As Process = Process.Start(info)
            ' If the program is still running after 8000 ms, it is killed and Run returns False,
            ' which the open-window test reads as the window staying up.
            If p.WaitForExit(8000) Then Return True
            p.Kill()
            Return False
        End Using
    End Function

    Private Shared Function NewFolder() As String
        ' The trailing "/" lets callers append file names with & and puts a separator at the end
        ' of every folder argument.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & "/"
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Public Shared Sub InstallCopiesSkinAndCloses()
        Dim source As String = NewFolder(), target As String = NewFolder()
        File.WriteAllText(source & "skin_xml.xml", "<Skin/>")
        ' The program runs from a third, unrelated folder, so copying must follow the source and
        ' target arguments. The "x" only fills the second slot.
        Check(Run(NewFolder(), "i x " & source & " " & target), "program closed")
        Same("<Skin/>", File.ReadAllText(target & "skin_xml.xml"))
    End Sub

    Public Shared Sub InstallOverExistingTargetLeavesItAndCloses()
        Dim source As String = NewFolder(), target As String = NewFolder()
        File.WriteAllText(source & "skin_xml.xml", "<Skin>new</Skin>")
        File.WriteAllText(target & "skin_xml.xml", "<Skin>old</Skin>")
        ' Upper-case "I" must install just as lower-case "i" does, but an existing target file is
        ' kept, not replaced.
        Check(Run(NewFolder(), "I x " & source & " " & target), "program closed")
        Same("<Skin>old</Skin>", File.ReadAllText(target & "skin_xml.xml"))
    End Sub

    Public Shared Sub UninstallDeletesSkinBesideProgramAndCloses()
        Dim folder As String = NewFolder()
        File.WriteAllText(folder & "skin_xml.xml", "<Skin/>")
        ' The arguments name no real folder, so the deletion must come from the program's own
        ' folder. The second run checks that just a mode and a target also work.
        Check(Run(folder, "u x y z"), "program closed")
        Check(Not File.Exists(folder & "skin_xml.xml"), "skin deleted")
        File.WriteAllText(folder & "skin_xml.xml", "<Skin/>")
        Check(Run(folder, "u " & folder), "program closed with mode and target only")
        Check(Not File.Exists(folder & "skin_xml.xml"), "skin deleted with mode and target only")
    End Sub

    Public Shared Sub OtherModeLeavesWindowOpen()
        Dim folder As String = NewFolder()
        File.WriteAllText(folder & "skin_xml.xml", "<Skin/>")
        ' An unknown mode must neither exit nor touch the skin.
        Check(Not Run(folder, "x a " & folder & " " & folder), "window stays open")
        Check(File.Exists(folder & "skin_xml.xml"), "skin untouched")
    End Sub
End Class
