' Holds the program's shared switches and interface strings and carries out its desktop and power
' actions. lang_fr or lang_en fills the lang table, and the interface reads that table by index.
' The lock, screen-off, standby and power-off routines first walk the blocking process list kept
' by Module2. They read Nb_Proc entries one by one through Lecture_proc into Select_Proc, and do
' nothing while any listed process runs; only then do they check their My.Settings switch and
' start a hidden child process. Showing or hiding the desktop and emptying the recycle bin skip
' both checks. Every routine swallows its errors and shows them only when Mode_Debug is set.
Imports System.Runtime.InteropServices

Module Module1

    ''' <summary>
    ''' When True, each Catch block in both modules shows the exception message in a box; otherwise
    ''' failures pass silently.
    ''' </summary>
    Public Mode_Debug As Boolean = False
    ''' <summary>
    ''' Interface strings in slots 0 to 34 (35 slots). lang_fr and lang_en each fill every slot, so
    ''' an index must mean the same text in both tables: 4 is the exit label and 31 the help text on
    ''' blocking processes.
    ''' </summary>
    Public lang(34) As String
    Public b_inactif As Boolean

    ''' <summary>
    ''' Loads the French texts. Calling lang_en afterwards overwrites every slot, so the last call
    ''' decides the language.
    ''' </summary>
    Public Sub lang_fr()
        lang(0) = "Démarrage Automatique"
        lang(1) = "Mode Automatique"
        lang(2) = "Mode Manuel"
        lang(3) = "A propos"
        lang(4) = "Quitter"
        lang(5) = "minute"
        lang(6) = "minutes"
        lang(7) = "Annuler"
        lang(8) = "Valider"
        lang(9) = "Ajouter"
        lang(10) = "Avertissement sonore"
        lang(11) = "Cacher Icônes du bureau"
        lang(12) = "Effacer"
        lang(13) = "Minimiser les Applications"
        lang(14) = "Verrouiller la session"
        lang(15) = "ZapIcones - Mode Auto et Manuel"
        lang(16) = "ZapIcones - Mode Auto"
        lang(17) = "ZapIcones - Mode Manuel"
        lang(18) = "ZapIcones"
        lang(19) = "ZapIcones pour Afficher/Masquer automatiquement les icones du bureau, de verrouiller votre session et d'éteindre votre ordinateur."
        lang(20) = "Langue"
        lang(21) = "Français"
        lang(22) = "Anglais"
        lang(23) = "Eteindre Ecran"
        lang(24) = "Eteindre Ordinateur"
        lang(25) = "Haut"
        lang(26) = "Haut gauche"
        lang(27) = "Haut droite"
        lang(28) = "Bas"
        lang(29) = "Bas gauche"
        lang(30) = "Bas droite"
        lang(31) = "En mode automatique ZapIcônes permet de minimiser vos applications après un certains temps. Cependant cette opération n'est pas à réaliser lors de la visualisation d'une vidéo par exemple. Dans ce cas placer ici le nom du processus pour bloquer ZapIcônes, par défaut deux processus sont bloqués VLC et Windows Média Player mais vous pouvez en ajouter d'autres... Pour connaitre le nom du processus, lancer votre application et appuyer sur les touches [Ctrl]+[Shift]+[ESC]. Entrer le nom du processus sans son extension."
        lang(32) = "Afficher icône dans la barre de tâches"
        lang(33) = "Vider la corbeille"
        lang(34) = "Veille Prolongée"
        
    End Sub

    ''' <summary>
    ''' English counterpart of lang_fr, writing the same 35 indices with the same meanings.
    ''' </summary>
    Public Sub lang_en()
        lang(0) = "Automatic Startup"
        lang(1) = "Mode Automatic"
        lang(2) = "Mode Manual"
        lang(3) = "About"
        lang(4) = "Exit"
        lang(5) = "minute"
        lang(6) = "minutes"
        lang(7) = "Cancel"
        lang(8) = "OK"
        lang(9) = "Add"
        lang(10) = "Sound Advice"
        lang(11) = "Hide Desktop Icons"
        lang(12) = "Delete"
        lang(13) = "Minimizing Applications"
        lang(14) = "Lock Session"
        lang(15) = "ZapIcones - Mode Auto and Manual"
        lang(16) = "ZapIcones - Mode Auto "
        lang(17) = "ZapIcones - Mode Manual"
        lang(18) = "ZapIcones"
        lang(19) = "ZapIcones to Show / Hide desktop icons automatically, lock your session and shut down your computer."
        lang(20) = "Language"
        lang(21) = "French"
        lang(22) = "English"
        lang(23) = "Turn off screen"
        lang(24) = "Turn off computer "
        lang(25) = "Top"
        lang(26) = "Top left"
        lang(27) = "Top right"
        lang(28) = "Bottom"
        lang(29) = "Bottom left"
        lang(30) = "Bottom right"
        lang(31) = "In automatic mode ZapIcônes minimizes your applications after a timeout. However this is not to make when viewing a video for example. In this case put by the name of the process to block ZapIcônes, two default process are blocked VLC and Windows Media Player but you can add more ... To know the process name, start your application and press [Ctrl] + [Shift] + [ESC]. Enter the process name without its extension."
        lang(32) = "Show icon in taskbar"
        lang(33) = "Empty Recycle Bin"
        lang(34) = "Standby Mode"
    End Sub

    ''' <summary>
    ''' Only the exact string "0" maps to False; anything else, including "", "false" or " 0", maps
    ''' to True.
    ''' </summary>
    Public Function string_boolean(ByVal s As String) As Boolean
        If s = "0" Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Val reads the leading number and ignores the rest, so "12abc" gives 12 and "abc" gives 0.
    ''' CInt then rounds half to even, so "2.5" gives 2, and a value beyond Integer range throws
    ''' OverflowException.
    ''' </summary>
    Public Function string_integer(ByVal s As String) As Integer
        Return CInt(Val(s))
    End Function

    ''' <summary>
    ''' Win32 import. Passing -1 for both the minimum and the maximum asks Windows to trim as many
    ''' pages as possible from the process working set.
    ''' </summary>
    Private Declare Auto Function SetProcessWorkingSetSize Lib "kernel32.dll" ( _
        ByVal procHandle As IntPtr, ByVal min As IntPtr, ByVal max As IntPtr) As Boolean


    '=> Fonction qui limite la mémoire utilisée
    Public Sub SetProcessWorkingSetSize()

        ' Calls the kernel32 overload above with the current process handle. Trimmed pages are
        ' only moved out of physical memory, so they fault back in when next used.
        Try
            Dim proc As System.Diagnostics.Process = System.Diagnostics.Process.GetCurrentProcess()
            SetProcessWorkingSetSize(proc.Handle, New IntPtr(-1), New IntPtr(-1))
        Catch ex As Exception
            If Mode_Debug Then
                MsgBox(ex.Message)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' True when at least one running process has this name. GetProcessesByName expects the name
    ''' without its .exe extension, which matches how lang(31) tells users to enter names.
    ''' </summary>
    Public Function Processus_EXISTE(ByVal Nom_Processus As String) As Boolean
        On Error Resume Next
        Dim Execs() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName(Nom_Processus)
        If Execs.Length > 0 Then
            Processus_EXISTE = True
        Else
            Processus_EXISTE = False
        End If

    End Function

    ''' <summary>
    ''' Same lookup as Processus_EXISTE but requires more than one match: two running copies give
    ''' True, a single copy gives False.
    ''' </summary>
    Public Function Two_Processus_EXISTE(ByVal Nom_Processus As String) As Boolean
        On Error Resume Next
        Dim Execs() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName(Nom_Processus)
        If Execs.Length > 1 Then
            Two_Processus_EXISTE = True
        Else
            Two_Processus_EXISTE = False
        End If

    End Function


    Public Sub Verrouiller_Session()
        Try
            Dim verrou As Boolean = True
            ' Reads each configured entry 1..Nb_Proc into Select_Proc; with Nb_Proc at 0 the loop
            ' is skipped and the lock goes ahead. Blank names, left by Effacer_Proc, are passed
            ' over so they never block.
            For i = 1 To Nb_Proc
                Lecture_proc(i)
                If Select_Proc.Nom <> vbNullString Then
                    If Processus_EXISTE(Select_Proc.Nom) Then
                        verrou = False
                    End If
                End If
            Next

            ' A single running listed process, such as a video player, cancels the lock for this
            ' call.
            If verrou = False Then
                Exit Sub
            End If

            If My.Settings.b_action_session Then
                Dim UnProcess As New System.Diagnostics.Process
                UnProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                ' Runs rundll32 from the Windows system32 folder with the LockWorkStation export
                ' of user32.dll, which locks the session.
                UnProcess.StartInfo.FileName = Environment.ExpandEnvironmentVariables("%windir%\system32") & "\rundll32.exe"
                UnProcess.StartInfo.Arguments = "user32.dll,LockWorkStation"
                UnProcess.Start()
                ' Priority can only be set once the child has started, hence after Start.
                ' WaitForExit then keeps the caller here until rundll32 ends.
                UnProcess.PriorityClass = ProcessPriorityClass.High
                UnProcess.WaitForExit()
                UnProcess.Close()
            End If

        Catch ex As Exception
            If Mode_Debug Then
                MsgBox(ex.Message)
            End If
        End Try

    End Sub

    Public Sub Eteindre_ECRAN()
        Try
            Dim verrou As Boolean = True
            ' Same blocking-process scan as in Verrouiller_Session; one running listed process
            ' leaves the screen on.
            For i = 1 To Nb_Proc
                Lecture_proc(i)
                If Select_Proc.Nom <> vbNullString Then
                    If Processus_EXISTE(Select_Proc.Nom) Then
                        verrou = False
                    End If
                End If
            Next

            If verrou = False Then
                Exit Sub
            End If

            ' Either switch is enough. The argument "monitor off" is handed to nircmd.exe, which
            ' is looked up in the application's startup folder.
            If My.Settings.b_action_ecran_auto Or My.Settings.b_action_ecran_prog Then
                Dim monprogramme As Diagnostics.Process = New Diagnostics.Process()
                Dim prog As String = Application.StartupPath & "\"

                monprogramme.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                monprogramme.StartInfo.FileName = prog & "\" & "nircmd.exe"
                monprogramme.StartInfo.Arguments = "monitor off"

                monprogramme.Start()
                monprogramme.PriorityClass = ProcessPriorityClass.High
                monprogramme.WaitForExit()
                monprogramme.Close()
            End If

        Catch ex As Exception
            If Mode_Debug Then
                MsgBox(ex.Message)
            End If
        End Try

    End Sub


    Public Sub StandBy_Mode()
        Try
            Dim verrou As Boolean = True
            ' Same blocking-process scan. It runs before b_Standby_Mode is read, so a running
            ' listed process cancels standby whatever the setting says.
            For i = 1 To Nb_Proc
                Lecture_proc(i)
                If Select_Proc.Nom <> vbNullString Then
                    If Processus_EXISTE(Select_Proc.Nom) Then
                        verrou = False
                    End If
                End If
            Next

            If verrou = False Then
                Exit Sub
            End If

            If My.Settings.b_Standby_Mode Then
                Dim monprogramme As Diagnostics.Process = New Diagnostics.Process()
                Dim prog As String = Application.StartupPath & "\"

                monprogramme.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                monprogramme.StartInfo.FileName = prog & "\" & "nircmd.exe"
                monprogramme.StartInfo.Arguments = "standby"

                monprogramme.Start()
                monprogramme.PriorityClass = ProcessPriorityClass.High
                monprogramme.WaitForExit()
                monprogramme.Close()
            End If

        Catch ex As Exception
            If Mode_Debug Then
                MsgBox(ex.Message)
            End If
        End Try

    End Sub


    Public Sub Eteindre_ORDI()
        Try
            Dim verrou As Boolean = True
            ' Same scan: power-off is refused while any listed process runs.
            For i = 1 To Nb_Proc
                Lecture_proc(i)
                If Select_Proc.Nom <> vbNullString Then
                    If Processus_EXISTE(Select_Proc.Nom) Then
                        verrou = False
                    End If
                End If
            Next

            If verrou = False Then
                Exit Sub
            End If

            ' Only the b_action_power_prog switch is read here. "exitwin poweroff" is passed to
            ' nircmd.exe, and the call waits for the child to finish.
            If My.Settings.b_action_power_prog Then
                Dim monprogramme As Diagnostics.Process = New Diagnostics.Process()
                Dim prog As String = Application.StartupPath & "\"

                monprogramme.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                monprogramme.StartInfo.FileName = prog & "\" & "nircmd.exe"
                monprogramme.StartInfo.Arguments = "exitwin poweroff"

                monprogramme.Start()
                monprogramme.PriorityClass = ProcessPriorityClass.High
                monprogramme.WaitForExit()
                monprogramme.Close()
            End If

        Catch ex As Exception
            If Mode_Debug Then
                MsgBox(ex.Message)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Unlike the routines above, this runs no blocking-process scan and reads no settings switch.
    ''' The window of class progman, the desktop shell window that carries the icons, is shown
    ''' unconditionally.
    ''' </summary>
    Public Sub Desktop_show()
        Try
            Dim monprogramme As New Diagnostics.Process()
            Dim prog As String = Application.StartupPath & "\"

            monprogramme.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            monprogramme.StartInfo.FileName = prog & "\" & "nircmd.exe"
            monprogramme.StartInfo.Arguments = "win show class progman"

            monprogramme.Start()
            monprogramme.PriorityClass = ProcessPriorityClass.High
            monprogramme.WaitForExit()
            monprogramme.Close()

        Catch ex As Exception
            If Mode_Debug Then
                MsgBox(ex.Message)
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Mirror of Desktop_show that hides the progman window and the icons on it; it also runs
    ''' without any check.
    ''' </summary>
    Public Sub Desktop_hide()
        Try
            Dim monprogramme As New Diagnostics.Process()
            Dim prog As String = Application.StartupPath & "\"

            monprogramme.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            monprogramme.StartInfo.FileName = prog & "\" & "nircmd.exe"
            monprogramme.StartInfo.Arguments = "win hide class progman"

            monprogramme.Start()
            monprogramme.PriorityClass = ProcessPriorityClass.High
            monprogramme.WaitForExit()
            monprogramme.Close()

        Catch ex As Exception
            If Mode_Debug Then
                MsgBox(ex.Message)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Empties the recycle bin through nircmd.exe's emptybin argument with no scan or setting. Like
    ''' the other helpers, it blocks until the child exits.
    ''' </summary>
    Public Sub Empty_RecycleBin()
        Try
            Dim monprogramme As New Diagnostics.Process()
            Dim prog As String = Application.StartupPath & "\"

            monprogramme.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            monprogramme.StartInfo.FileName = prog & "\" & "nircmd.exe"
            monprogramme.StartInfo.Arguments = "emptybin"

            monprogramme.Start()
            monprogramme.PriorityClass = ProcessPriorityClass.High
            monprogramme.WaitForExit()
            monprogramme.Close()

        Catch ex As Exception
            If Mode_Debug Then
                MsgBox(ex.Message)
            End If
        End Try

    End Sub

End Module
