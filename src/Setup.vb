' Runs a wizard-style installer window that passes a Pocket PC package to the CE Application
' Manager. On load it finds the manager's executable through the registry and reads setup.ini
' beside the installer for the program name, readme, license and package file. It then fills the
' readme and license boxes. The Next, Back and radio handlers switch panels and gate the Finish
' button. Finish launches the manager with the command line built at load, so the shared fields
' set in Setup_Load must be in place first.
Option Explicit On 

Imports System.IO
Imports Microsoft.Win32
Public Class Setup
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Entry point; Application.Run shows the form and returns only after it closes.
    ''' </summary>
    Public Shared Sub Main()
        Application.Run(New Setup)
    End Sub


    ''' <summary>
    ''' Full path of the manager executable, taken from the registry at load; it has no As clause,
    ''' so it is an Object, as is cemgr_arg.
    ''' </summary>
    Private CEMgrLoc
    Private cemgr_arg
    ''' <summary>
    ''' Values read from setup.ini; each stays Nothing when its key is absent.
    ''' </summary>
    Private cefile As String
    Private provider As String
    Private version As String
    Private appname As String
    Private eula As String
    Private readme As String

    Private Sub Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim CEAMReg As RegistryKey
        Dim item As String
        Dim folder
        Try
            Try
                ' The default value of this App Paths key holds the manager's full path; if the
                ' key is missing, OpenSubKey returns Nothing and GetValue throws, landing in the
                ' inner Catch.
                CEAMReg = Registry.LocalMachine.OpenSubKey("software\Microsoft\Windows\CurrentVersion\App Paths\CEAPPMGR.EXE", False)
                item = CType(CEAMReg.GetValue(""), String)
                CEAMReg.Close()
                CEMgrLoc = item
                folder = Path.GetDirectoryName(item)
                ' Makes the manager's folder the process's current directory.
                Directory.SetCurrentDirectory(folder)
                folder = Directory.GetCurrentDirectory
                item = Path.GetFileNameWithoutExtension(item)
            Catch ex As Exception
                MsgBox("ActiveSync/CE Application Manager cannot be found on your system....installation aborting")
                Me.Close()
            End Try

            readmepanel.Visible = True
            eulapanel.Visible = False

            Dim line As String
            Dim arrayline
            'reading setup ini
            Dim spath As String = Application.StartupPath
            ' setup.ini must sit in the installer's own folder; if it is missing, the StreamReader
            ' throws and the outer Catch reports it.
            Using r As StreamReader = New StreamReader(spath & "\setup.ini")
                line = r.ReadLine()
                While line IsNot Nothing
                    ' Each line is split on "=", so a value containing "=" keeps only its part
                    ' before the second "=". A line with no "=" makes arrayline(1) throw, which
                    ' ends the whole load. When a key repeats, the last line wins.
                    arrayline = Split(line, "=")
                    ' Matching is a case-insensitive prefix test, so a key such as ProviderName
                    ' also counts as provider. A blank line gives an empty key and matches
                    ' nothing.
                    If Microsoft.VisualBasic.Left(LCase(arrayline(0)), 8) Like LCase("provider") Then
                        provider = Trim(arrayline(1))
                    End If
                    If Microsoft.VisualBasic.Left(LCase(arrayline(0)), 7) Like LCase("version") Then
                        version = Trim(arrayline(1))
                    End If
                    If Microsoft.VisualBasic.Left(LCase(arrayline(0)), 7) Like LCase("Program") Then
                        appname = Trim(arrayline(1))
                    End If
                    If Microsoft.VisualBasic.Left(LCase(arrayline(0)), 6) Like LCase("Readme") Then
                        readme = Trim(arrayline(1))
                    End If
                    If Microsoft.VisualBasic.Left(LCase(arrayline(0)), 4) Like LCase("EULA") Then
                        eula = Trim(arrayline(1))
                    End If
                    If Microsoft.VisualBasic.Left(LCase(arrayline(0)), 6) Like LCase("CEFile") Then
                        cefile = Trim(arrayline(1))
                    End If

                    line = r.ReadLine()
                End While
            End Using

            Me.Text = appname
            Label1.Text = "Installation"
            Label2.Text = appname & " will now be installed on your Pocket PC"

            Dim sr As StreamReader
            ' readme and eula are file names relative to the installer folder; if a key was
            ' absent, the path is just the folder plus a backslash, and opening it throws.
            sr = New StreamReader(spath & "\" & readme)
            line = sr.ReadToEnd()
            readmetxt.Text = line
            sr.Close()

            Dim eulareader As StreamReader
            eulareader = New StreamReader(spath & "\" & eula)
            line = eulareader.ReadToEnd()
            eulatxt.Text = line
            eulareader.Close()

            ' Example: "C:\Mgr\CEAPPMGR.EXE" "C:\Setup\app.ini"; both paths are quoted, so a space in
            ' either stays part of that path.
            cemgr_arg = """" & CEMgrLoc & """ """ & Application.StartupPath & "\" & cefile & """"
        Catch ex As Exception
            MsgBox("There has been an error: " & ex.Message)
        End Try

    End Sub

    Private Sub cancelcmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelcmd.Click
        Me.Close()
    End Sub


    Private Sub nextcmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nextcmd.Click
        ' Moves from the readme page to the license page; Finish takes Next's place, and whether
        ' it can be clicked is left to the radio handlers.
        readmepanel.Visible = False
        eulapanel.Visible = True
        backcmd.Enabled = True
        finishcmd.Visible = True
        finishcmd.Top = 312
        finishcmd.Left = 320
        Label1.Text = "License Agreement"
        Label2.Text = "Please read the following license agreement carefully and respond below"
        nextcmd.Visible = False
    End Sub

    Private Sub Acceptradio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Acceptradio.CheckedChanged
        ' Runs when Acceptradio is checked or unchecked and does not read Checked, so any change
        ' enables Finish.
        finishcmd.Enabled = True
    End Sub

    Private Sub denyradio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DenyRadio.CheckedChanged
        ' Likewise runs on any change to DenyRadio and disables Finish.
        finishcmd.Enabled = False
    End Sub

    Private Sub finishcmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles finishcmd.Click
        ' If Shell throws, the panel changes below are skipped and the wizard stays on the license
        ' page.
        Try
            ' The manager starts minimized with focus, and Shell returns without waiting, so the
            ' final page appears before the manager has finished.
            Shell(cemgr_arg, AppWinStyle.MinimizedFocus)
            closecmd.Top = 312
            closecmd.Left = 416


            finalpanel.Visible = True
            eulapanel.Visible = False
            finishcmd.Visible = False
            nextcmd.Visible = False
            backcmd.Visible = False
            cancelcmd.Visible = False
            closecmd.Visible = True

            finallabel.Text = appname & " has been installed on your Pocket PC device." & vbCrLf & vbCrLf & "Please check your Pocket PC device to see if any more steps are needed"
            Label1.Text = "Installation Complete"
            Label2.Text = ""
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try

    End Sub

    Private Sub backcmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles backcmd.Click
        readmepanel.Visible = True
        eulapanel.Visible = False
        ' Resets the license choice to Deny; each change raises the matching CheckedChanged
        ' handler, which sets Finish's enabled state.
        DenyRadio.Checked = True
        Acceptradio.Checked = False
        finishcmd.Visible = False
        nextcmd.Visible = True
        Label1.Text = "Installation"
        Label2.Text = appname & " will now be installed on your Pocket PC"
    End Sub

    Private Sub closecmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closecmd.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        ' Process.Start hands the address to the shell's registered handler rather than running a
        ' file.
        System.Diagnostics.Process.Start("http:\\www.installbuilder.example")
    End Sub
End Class
