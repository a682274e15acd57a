Imports System.IO

Public Class Form1

    ''' <summary>
    ''' Holds the command-line array; index 0 is the helper's own executable path, and index 1
    ''' onward are the caller's arguments.
    ''' </summary>
    Dim f() As String

    Private Sub Form1_Load(ByVal sender As System.Object, _
        ByVal e As _
        System.EventArgs) Handles MyBase.Load

        '1. sender = .exe
        '2. i or u
        '3. if i, source fullpath, target fullpath or formpath
        '4. if u, target fullpath

        Dim t1 As String    'install or uninstall skin
        Dim t2 As String
        Dim t3 As String
        Dim t4 As String

        'retrieve command line args
        f = Environment.GetCommandLineArgs

        'put all args into respective 
        'strings - t1, t2, t3 and t4
        t1 = f(1).ToLower
        t2 = f(2).ToLower
        ' Uninstall may pass only the mode and a target path, so f(3) and f(4) are read only
        ' when given.
        t3 = If(f.Length > 3, f(3), "")
        t4 = If(f.Length > 4, f(4), "")

        '----------------------------------------------------
        Me.Show()
        ' Only "i" or "u", in any letter case, leads to a Close; any other value leaves the form
        ' open.
        Select Case t1
            Case "i"    'install
                'install skin by copy from(t3) to target(t4)
                InstallSkin(t3, t4)
            Case "u"    'uninstall
                'into formpath, append "skin_xml.xml"
                Dim fpath As String = f(0)
                Dim fpathstr() As String = fpath.Split("\")
                fpath = ""
                ' Rejoins every segment except the last, so "C:\Tools\helper.exe" becomes
                ' "C:\Tools\" with its trailing backslash.
                For i = 0 To fpathstr.Length - 2
                    fpath = fpath & fpathstr(i) & "\"
                Next

                UninstallSkin(fpath & "skin_xml.xml", False)
        End Select
    End Sub

    ''' <summary>
    ''' Both folders are joined by plain concatenation, so each must end in a backslash. An existing
    ''' target file makes the copy fail, and any failure is swallowed before closing.
    ''' </summary>
    Private Sub InstallSkin(ByVal w_src As String, ByVal w_tgt As String)
        Try
            'w_tgt = system's skin folder full path
            'w_src = installer's executing directory full path
            'copy installer's skin_xml.xml to w_tgt

            File.Copy(w_src & "skin_xml.xml", _
                w_tgt & "skin_xml.xml", False)

        Catch ex As Exception

        End Try
        Close()
    End Sub

    Private Sub UninstallSkin(ByVal w_tgt As String, ByVal holder As Boolean)
        Try
            'delete the skin_xml.xml

            File.Delete(w_tgt)
        Catch ex As Exception

        End Try
        Close()
    End Sub

End Class
