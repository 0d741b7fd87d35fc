' Runs as a hidden tray application that hides and shows the desktop icons and reacts to user
' inactivity. Timer3 polls keys and pointer movement to detect activity and resets the t_auto
' counter. Timer2 advances that counter, warns during the last five ticks, and at T_inactif marks
' the session idle and runs the idle actions enabled in the settings; it also fires the scheduled
' screen-off and power-off times. In manual mode, Timer1 and Timer4 together turn a chosen screen
' edge or corner into a hot spot that toggles the icons. Every menu change is saved to My.Settings
' at once, and Modif_Icone reloads the settings before it draws the tray icon. The timers are
' linked by the shared flags b_inactif and b_Activite and by t_auto; HideIcones records the icon
' state only while the program is neither shutting down nor idle.
Partial Class Form1

    ''' <summary>
    ''' user32 imports: HideIcones uses FindWindow, GetWindow and ShowWindow, the minimise code
    ''' injects keys with keybd_event, and Timer3 polls keys with GetAsyncKeyState.
    ''' </summary>
    Private Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpWindowName As String) As Integer
    Private Declare Function FindWindowEx Lib "user32" Alias "FindWindowExA" (ByVal hWnd1 As Long, ByVal hWnd2 As Long, ByVal lpsz1 As String, ByVal lpsz2 As String) As Long
    Private Declare Function ShowWindow Lib "user32" (ByVal hWnd As Integer, ByVal nCmdShow As Integer) As Integer
    Private Declare Function GetWindow Lib "user32" (ByVal hWnd As Integer, ByVal wCmd As Integer) As Integer
    Private Declare Function EnableWindow Lib "user32" (ByVal hwnd As Long, ByVal fEnable As Long) As Long
    Private Declare Sub keybd_event Lib "user32" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Long, ByVal dwExtraInfo As Long)
    Private Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Long) As Integer

    Private b_key_press As Boolean
    ''' <summary>
    ''' Virtual-key code of the left Windows key. It is pressed and released around VK_ACTION to
    ''' form the Win+M chord, and Timer3 leaves it out of the activity scan.
    ''' </summary>
    Dim VK_LWIN As Long = 91
    ''' <summary>
    ''' keybd_event flag that marks an injected event as a key release; a zero flag sends a key
    ''' press.
    ''' </summary>
    Dim KEYEVENTF_KEYUP As Long = &H2
    Dim VK_ACTION As Long = &H4D  'm allumer ou eteindre le bureau (SHOW DESKTOP)
    ''' <summary>
    ''' Primary screen size, read when the form is built and read again on every Timer3 tick.
    ''' choix_Mouse_XY builds the hot-spot rectangle from whatever values these hold when it runs,
    ''' and Timer1 uses desktopH to re-arm the hot spot.
    ''' </summary>
    Dim desktopH As Integer = Screen.PrimaryScreen.Bounds.Height
    Dim desktopW As Integer = Screen.PrimaryScreen.Bounds.Width
  
    ''' <summary>
    ''' Inclusive hot-spot rectangle tested by Timer1 and set only by choix_Mouse_XY. A corner
    ''' choice shrinks it to one pixel and an edge choice to one full row.
    ''' </summary>
    Dim Mouse_X1 As Integer
    Dim Mouse_X2 As Integer
    Dim Mouse_Y1 As Integer
    Dim Mouse_Y2 As Integer

    ''' <summary>
    ''' Arms the hot spot. Timer1 sets it once the pointer is off the top and bottom rows and clears
    ''' it after a toggle, so leaving the pointer in the corner flips the icons only once.
    ''' </summary>
    Dim b_flip As Boolean = False

    Dim b_X As Boolean
    Dim b_Y As Boolean

    ''' <summary>
    ''' Pointer positions from the current and the previous Timer3 tick; Timer3 compares their
    ''' difference with Mouse_diff to detect movement.
    ''' </summary>
    Dim Pos_X As Integer
    Dim Pos_Y As Integer

    Dim Pos_X_old As Integer
    Dim Pos_Y_old As Integer


    ''' <summary>
    ''' Counts Timer2 ticks since the last detected activity and is compared with
    ''' My.Settings.T_inactif, whose menu values are 60 per minute. Timer3 resets it to 0 on any key
    ''' or movement, and Timer2 sets it back to 0 once it passes T_inactif.
    ''' </summary>
    Dim t_auto As Double = 0
    ''' <summary>
    ''' True when the latest Timer3 tick saw a key press or pointer movement. It selects the "2"
    ''' icon variants and turns the scheduled screen and power actions into a warning message.
    ''' </summary>
    Dim b_Activite As Boolean

    'pour la gestion du BEEP
    Dim b_beep_ok As Boolean = False


    ''' <summary>
    ''' Counts Timer4 ticks spent with the pointer in the hot spot. Timer1 toggles the icons once
    ''' the count exceeds 2, which is on the third tick.
    ''' </summary>
    Dim t_flip_flop As Integer = 0

    ''' <summary>
    ''' Pointer dead zone in pixels for Timer3. A tray click sets it to 50, so a move within 50
    ''' pixels of the previous sample is ignored. The first larger move counts as activity and sets
    ''' it back to 0, after which a 1-pixel move counts.
    ''' </summary>
    Dim Mouse_diff As Integer = 0

    ''' <summary>
    ''' Set in FormClosing before the icons are restored, so HideIcones does not save the restore on
    ''' exit as the manual-mode icon state.
    ''' </summary>
    Dim b_ARRET_ZAPICONES As Boolean = False

 
    ''' <summary>
    ''' On Error Resume Next makes any failing step here be skipped, and loading carries on.
    ''' </summary>
    Private Sub Form1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        ' A second copy sets b_anim_icone, saves it and ends. The running copy reloads its
        ' settings in Modif_Icone, sees the flag and shows its tray icon again.
        If Two_Processus_EXISTE("ZapIcones") Then
            My.Settings.b_anim_icone = True
            My.Settings.Save()
            End 'ne pas lancer ZAPICONE 2 fois simultanement
        Else

            Chargement_Options()

            ' If no configuration file exists at the stored path, the path is pointed at the
            ' per-user application-data folder and saved. The file is then created and loaded
            ' before the two default entries are added.
            If IO.File.Exists(My.Settings.FichierCONF) Then
                Charger_Proc()
            Else
                My.Settings.FichierCONF = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\ZapIcones_CONF.xml"
                My.Settings.Save()
                Nouveau_Fichier_Proc()
                Charger_Proc()

                ' NEW_Proc.Nom is filled in before each Ajouter_Proc call, one name at a time.
                NEW_Proc.Nom = "wmplayer"
                Ajouter_Proc()
                NEW_Proc.Nom = "vlc"
                Ajouter_Proc()

            End If
        End If


    End Sub


    ''' <summary>
    ''' Applies the saved settings at start-up in this order: hot-spot rectangle, icon state, menu
    ''' texts and language, tray icon, then the Run-key entry. Manual mode restores the last saved
    ''' hidden or shown state; otherwise all icons are shown. The three timers are enabled last, so
    ''' their first ticks find this state already in place.
    ''' </summary>
    Private Sub Chargement_Options()
        On Error Resume Next

        ' The form itself is never shown; the program works through the tray icon and its context
        ' menu.
        Me.Visible = False

        With My.Settings

            ' choix_Mouse_XY saves the choice again and builds the rectangle from the screen size
            ' read when the form was built.
            choix_Mouse_XY(.Choix_Position_Mouse_XY)

            If .b_Mode_Manuel = True Then
                'cacher icones
                HideIcones(My.Settings.b_hide_icones_avant)
            Else
                'afficher icones
                Afficher_tout()
            End If

            Mise_A_Jour_Menu()

            Modif_Icone()


            If .b_AutoStart Then
                MAJ_Autostart_with_windows(1)
            Else
                MAJ_Autostart_with_windows(0)
            End If

        End With

        Timer1.Enabled = True
        Timer2.Enabled = True
        Timer3.Enabled = True


    End Sub

    ''' <summary>
    ''' Returns the IETF tag of the installed Windows UI culture, such as "fr-FR" or "en-US".
    ''' Mise_A_Jour_Menu uses only the part before the first hyphen.
    ''' </summary>
    Private Function GetOSLanguage() As String
        Return System.Globalization.CultureInfo.InstalledUICulture.IetfLanguageTag
    End Function

    ''' <summary>
    ''' Rebuilds every localised text and check mark from My.Settings and writes the texts into
    ''' Form3 as well. Callers change a setting, save it and then call this to show the change. An
    ''' unset or unknown language is resolved once from the OS and saved.
    ''' </summary>
    Public Sub Mise_A_Jour_Menu()
        On Error Resume Next

        FrançaisToolStripMenuItem.Checked = False
        AnglaisToolStripMenuItem.Checked = False

        With My.Settings

            'initialisation de la langue
            Select Case .langue

                Case "fr"
                    lang_fr()
                    FrançaisToolStripMenuItem.Checked = True
                Case "en"
                    lang_en()
                    AnglaisToolStripMenuItem.Checked = True
                ' Example: "fr-CA" splits to "fr" and selects French; "de-DE" gives "de" and falls
                ' back to English.
                Case Else
                    'selectionner langue en fonction de la personnalisation windows
                    Dim words As String() = Split(GetOSLanguage(), "-")

                    If words(0) = "fr" Then
                        .langue = "fr"
                        FrançaisToolStripMenuItem.Checked = True
                        lang_fr()
                    Else
                        .langue = "en"
                        lang_en()
                        AnglaisToolStripMenuItem.Checked = True
                    End If

                    .Save()
            End Select

            LangueToolStripMenuItem.Text = lang(20)
            FrançaisToolStripMenuItem.Text = lang(21)
            AnglaisToolStripMenuItem.Text = lang(22)

            AutoManuelToolStripMenuItem.Text = lang(1)
            AutoManuelToolStripMenuItem.Checked = .b_Mode_Auto
            ManuelToolStripMenuItem.Text = lang(2)
            ManuelToolStripMenuItem.Checked = .b_Mode_Manuel


            ' Only the entry that matches T_inactif gets its text and check mark here; the
            ' Minutes_* handlers uncheck the others. One minute uses lang(5) and every other entry
            ' uses lang(6). Any value not in this list is replaced by 300 and saved.
            Select Case .T_inactif

                Case 60
                    Minutes_1.Text = "1 " & lang(5)
                    Minutes_1.Checked = True
                Case 120
                    Minutes_2.Text = "2 " & lang(6)
                    Minutes_2.Checked = True
                Case 180
                    Minutes_3.Text = "3 " & lang(6)
                    Minutes_3.Checked = True
                Case 240
                    Minutes_4.Text = "4 " & lang(6)
                    Minutes_4.Checked = True
                Case 300
                    Minutes_5.Text = "5 " & lang(6)
                    Minutes_5.Checked = True
                Case 600
                    Minutes_10.Text = "10 " & lang(6)
                    Minutes_10.Checked = True
                Case 1200
                    Minutes_20.Text = "20 " & lang(6)
                    Minutes_20.Checked = True
                Case 1800
                    Minutes_30.Text = "30 " & lang(6)
                    Minutes_30.Checked = True

                Case Else
                    'time out par default toutes les 5 minutes 300 secs
                    .T_inactif = 300
                    My.Settings.Save()
                    Minutes_5.Text = "5 " & lang(6)
                    Minutes_5.Checked = True

            End Select


            AvertisementSonoreToolStripMenuItem.Text = lang(10)
            AvertisementSonoreToolStripMenuItem.Checked = .b_jouer_beep
            CacherIconesDuBureauToolStripMenuItem.Text = lang(11)
            CacherIconesDuBureauToolStripMenuItem.Checked = .b_action_icones_Auto

            MinimiserLesApplicationsToolStripMenuItem.Text = lang(13)
            MinimiserLesApplicationsToolStripMenuItem.Checked = .b_action_windows
            ViderLaCorbeilleToolStripMenuItem.Text = lang(33)
            ViderLaCorbeilleToolStripMenuItem.Checked = .b_Empty_RecycleBin
            VerrouillerLaSessionToolStripMenuItem.Text = lang(14)
            VerrouillerLaSessionToolStripMenuItem.Checked = .b_action_session
            VeilleProlongéToolStripMenuItem.Text = lang(34)
            VeilleProlongéToolStripMenuItem.Checked = .b_Standby_Mode


            Monitor_Off_Auto.Text = lang(23)
            Monitor_Off_Auto.Checked = .b_action_ecran_auto
            ' The scheduled times are shown as the stored hour and minute, such as " ( 22:30 )".
            Monitor_Off_Prog.Text = lang(23) & " ( " & .choix_Screen_HH & ":" & .choix_Screen_MM & " )"
            Monitor_Off_Prog.Checked = .b_action_ecran_prog
            Power_Off_Prog.Text = lang(24) & " ( " & .choix_Power_HH & ":" & .choix_Power_MM & " )"
            Power_Off_Prog.Checked = .b_action_power_prog


            ' The six hot-spot entries share lang(11) and differ only by a position suffix,
            ' lang(25) to lang(30), in the same order as choices 0 to 5 in choix_Mouse_XY.
            TopScreenToolStripMenuItem.Text = lang(11) & " (" & lang(25) & ")"
            TopLeftToolStripMenuItem.Text = lang(11) & " (" & lang(26) & ")"
            TopRightToolStripMenuItem.Text = lang(11) & " (" & lang(27) & ")"
            BottomToolStripMenuItem.Text = lang(11) & " (" & lang(28) & ")"
            BottomLeftToolStripMenuItem.Text = lang(11) & " (" & lang(29) & ")"
            BottomRightToolStripMenuItem.Text = lang(11) & " (" & lang(30) & ")"

            AboutToolStripMenuItem.Text = lang(3)
            ExitToolStripMenuItem.Text = lang(4)

            '######################## FORM OPTIONS ##################################

            Me.ContextMenuStrip1.Close()

            ' Form3's texts are written through its default instance, so the options window
            ' already shows the chosen language when it opens.
            Form3.chk_autostart.Text = lang(0)
            Form3.GB_Process.Text = lang(13)
            Form3.btn_ajouter.Text = lang(9)
            Form3.btn_supprimer.Text = lang(12)
            Form3.btn_quitter.Text = lang(8)
            Form3.Label_Process.Text = lang(31)


        End With
    End Sub

    ''' <summary>
    ''' b_ARRET_ZAPICONES must be set before Afficher_tout runs. Without it, HideIcones(False) would
    ''' save "shown" as the manual-mode state, and the next start would not hide the icons again.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        On Error Resume Next

        If My.Settings.b_Empty_RecycleBin = True Then
            Empty_RecycleBin()
        End If

        b_ARRET_ZAPICONES = True

        Afficher_tout()
        ' Hides the tray icon so it does not stay in the notification area after exit.
        ntInc.Visible = False

    End Sub

    ''' <summary>
    ''' Chooses the tray icon and its tooltip. Reload drops any unsaved setting change and picks up
    ''' values saved elsewhere, such as b_anim_icone from a second launch, so a setting must be
    ''' saved before this runs or the change is lost. The idle state takes priority over everything
    ''' else. Otherwise one of four icon pairs is chosen from the auto/manual combination, using its
    ''' "2" variant while b_Activite is set, with tooltip lang(15) to lang(18).
    ''' </summary>
    Private Sub Modif_Icone()
        On Error Resume Next

        With My.Settings

            .Reload()

            If .b_anim_icone = True Then
                ntInc.Visible = True
                If b_inactif = True Then
                    ntInc.Icon = My.Resources.orange
                    ntInc.Text = lang(18)
                Else

                    If .b_Mode_Auto = True And .b_Mode_Manuel = True Then
                        If b_Activite = True Then
                            ntInc.Icon = My.Resources.green2
                        Else
                            ntInc.Icon = My.Resources.green
                        End If
                        ntInc.Text = lang(15)
                    End If
                    If .b_Mode_Auto = True And .b_Mode_Manuel = False Then
                        If b_Activite = True Then
                            ntInc.Icon = My.Resources.A2
                        Else
                            ntInc.Icon = My.Resources.A
                        End If
                        ntInc.Text = lang(16)
                    End If
                    If .b_Mode_Auto = False And .b_Mode_Manuel = True Then
                        If b_Activite = True Then
                            ntInc.Icon = My.Resources.M2
                        Else
                            ntInc.Icon = My.Resources.M
                        End If
                        ntInc.Text = lang(17)
                    End If
                    If .b_Mode_Auto = False And .b_Mode_Manuel = False Then
                        If b_Activite = True Then
                            ntInc.Icon = My.Resources.red2
                        Else
                            ntInc.Icon = My.Resources.red
                        End If
                        ntInc.Text = lang(18)
                    End If
                End If
            Else
                ntInc.Visible = False
            End If


        End With

        SetProcessWorkingSetSize()


    End Sub


    ''' <summary>
    ''' Sends Win+M only when none of the Nb_Proc configured names is a running process; blank
    ''' entries are skipped. For example, with three entries where the second is running, b_mini
    ''' ends False and no keys are sent.
    ''' </summary>
    Private Sub Minimize_windows()

        On Error Resume Next

        Dim b_mini As Boolean = True

        For i As Integer = 1 To Nb_Proc
            Lecture_proc(i)
            If Select_Proc.Nom <> vbNullString Then
                If Processus_EXISTE(Select_Proc.Nom) Then
                    b_mini = False
                End If
            End If
        Next

        If b_mini Then
            ' The left Windows key goes down, M is pressed while it is held, and then the Windows
            ' key is released, which together form the Win+M chord.
            keybd_event(VK_LWIN, 0, 0&, 0&)
            keybd_event(VK_ACTION, 0, 0&, 0&)
            keybd_event(VK_LWIN, 0, KEYEVENTF_KEYUP, 0&)
        End If

    End Sub

    ''' <summary>
    ''' Sends the same chord without checking the process list; the tray left click uses it.
    ''' </summary>
    Private Sub Minimize_windows_forcer()

        On Error Resume Next

        keybd_event(VK_LWIN, 0, 0&, 0&)
        keybd_event(VK_ACTION, 0, 0&, 0&)
        keybd_event(VK_LWIN, 0, KEYEVENTF_KEYUP, 0&)


    End Sub


    ''' <summary>
    ''' Flips the saved hidden flag and applies it. When HideIcones does nothing (neither
    ''' b_action_icones_Auto nor manual mode is on), the flag still flips and is saved here, though
    ''' no icon is shown or hidden.
    ''' </summary>
    Private Sub flip_flop_icones()

        On Error Resume Next

        If My.Settings.b_hide_icones_avant Then
            My.Settings.b_hide_icones_avant = False
        Else

            My.Settings.b_hide_icones_avant = True
        End If
        HideIcones(My.Settings.b_hide_icones_avant)

        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' Clears the idle flag first, so HideIcones records "shown" and Modif_Icone draws a non-idle
    ''' icon.
    ''' </summary>
    Private Sub Afficher_tout()

        b_inactif = False
        HideIcones(False)
        Modif_Icone()

    End Sub


    ''' <summary>
    ''' Manual mode reapplies the icon state saved before the idle time; otherwise the icons are
    ''' shown.
    ''' </summary>
    Private Sub Afficher_tout_Inactif()

        b_inactif = False

        With My.Settings

            If .b_Mode_Manuel Then
                'afficher icones
                HideIcones(.b_hide_icones_avant)
            Else
                HideIcones(False)
            End If

        End With

    End Sub


    ''' <summary>
    ''' Runs the idle actions, each under its own setting. Timer2 calls this after setting
    ''' b_inactif, so HideIcones(True) hides the icons without overwriting the saved manual-mode
    ''' state.
    ''' </summary>
    Private Sub Masquer_tout()

        With My.Settings

            If .b_action_icones_Auto Then
                HideIcones(True)
            End If

            If .b_action_windows Then
                Minimize_windows()
            End If

            If .b_action_session Then
                Verrouiller_Session()
            End If


        End With

    End Sub


    Private Sub ntInc_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ntInc.MouseDoubleClick

    End Sub

    ''' <summary>
    ''' A left click toggles the icons and forces Win+M whatever the process list holds. Mouse_diff
    ''' = 50 gives Timer3 a 50-pixel dead zone, so small pointer moves after the click do not count
    ''' as activity. b_Activite is cleared so the icon refresh shows the quiet variant.
    ''' </summary>
    Private Sub ntInc_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ntInc.MouseClick

        If e.Button = MouseButtons.Left Then

            Mouse_diff = 50

            flip_flop_icones()

            Minimize_windows_forcer() 'on minimize les fenetres

            b_Activite = False

            If My.Settings.b_jouer_beep Then Beep()

            Modif_Icone()

        End If

    End Sub

    ''' <summary>
    ''' Does nothing unless the automatic icon action or manual mode is enabled. It finds the
    ''' Progman window, goes down two levels with GetWindow(…, 5), which is GW_CHILD, and hides that
    ''' window with SW_HIDE (0) or shows it with SW_SHOW (5). Desktop_show runs before showing.
    ''' </summary>
    Public Sub HideIcones(ByVal blnValue As Boolean)

        With My.Settings

            If .b_action_icones_Auto = True Or .b_Mode_Manuel = True Then

                If blnValue Then
                    ShowWindow(GetWindow(GetWindow(FindWindow("Progman", vbNullString), 5), 5), 0)
                Else
                    Desktop_show()
                    ShowWindow(GetWindow(GetWindow(FindWindow("Progman", vbNullString), 5), 5), 5)
                End If

                ' The new state is saved so manual mode can restore it at the next start. This is
                ' skipped during shutdown and while idle.
                If b_ARRET_ZAPICONES = False And b_inactif = False Then
                    .b_hide_icones_avant = blnValue
                    .Save()
                End If

            End If

        End With

    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A value of 1 writes a value named after ProductName, holding the executable path, under the
    ''' current user's Run key; any other value deletes it. DeleteValue throws when the value is
    ''' missing, as does a key that cannot be opened; both are caught and shown only when Mode_Debug
    ''' is set.
    ''' </summary>
    Public Sub MAJ_Autostart_with_windows(ByVal val As Integer)
        Try
            Using registry As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
                If val = 1 Then
                    registry.SetValue(Application.ProductName, Application.ExecutablePath)
                Else
                    registry.DeleteValue(Application.ProductName)
                End If
            End Using
        Catch ex As Exception
            If Mode_Debug Then MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Resetting t_auto restarts the countdown, so turning auto mode on does not act at once on a
    ''' count kept from before.
    ''' </summary>
    Private Sub AutoManuelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoManuelToolStripMenuItem.Click

        With My.Settings
            If .b_Mode_Auto = True Then
                .b_Mode_Auto = False
            Else
                .b_Mode_Auto = True
            End If
            .Save()
        End With

        Mise_A_Jour_Menu()
        t_auto = 0

        Modif_Icone()

    End Sub

    ''' <summary>
    ''' Timer1's hot spot is active only in manual mode. t_auto is reset here for the same reason as
    ''' in the auto toggle.
    ''' </summary>
    Private Sub ManuelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManuelToolStripMenuItem.Click

        With My.Settings

            If .b_Mode_Manuel = True Then
                .b_Mode_Manuel = False
            Else
                .b_Mode_Manuel = True
            End If
            .Save()
        End With


        Mise_A_Jour_Menu()

        t_auto = 0

        Modif_Icone()


    End Sub

    ''' <summary>
    ''' In manual mode, an armed pointer inside the rectangle starts Timer4. Once Timer4 has counted
    ''' past 2, the icons flip and the hot spot is disarmed. Leaving the rectangle stops Timer4 and
    ''' clears the count.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        On Error Resume Next

        With My.Settings
            If .b_Mode_Manuel = True Then

                ' Example at 1920x1080 with choice 5: only the pixel (1919, 1079) matches. With
                ' choice 0, any X from 0 to 1919 on row 0 matches.
                If (MousePosition.X >= Mouse_X1) And (MousePosition.X <= Mouse_X2) And (MousePosition.Y >= Mouse_Y1) And (MousePosition.Y <= Mouse_Y2) And (b_flip = True) Then
                    Timer4.Enabled = True
                    If t_flip_flop > 2 Then
                        flip_flop_icones()
                        b_flip = False
                        Timer4.Enabled = False
                        t_flip_flop = 0
                        Exit Sub
                    End If
                Else
                    Timer4.Enabled = False
                    t_flip_flop = 0
                End If


                ' Re-arms only when the pointer lies strictly between row 0 and row desktopH - 1.
                ' Every choice sits on one of those rows, so the pointer must leave the edge
                ' before another toggle can happen.
                If (MousePosition.Y > 0) And (MousePosition.Y < desktopH - 1) Then
                    b_flip = True
                    Timer4.Enabled = False
                    t_flip_flop = 0
                End If

            End If
        End With

    End Sub

    ''' <summary>
    ''' Counts one tick towards the idle timeout. In auto mode, while not idle, the five ticks
    ''' before T_inactif beep once and blink the icon, and at T_inactif the session goes idle.
    ''' Example with T_inactif = 60: ticks 56 to 60 blink, tick 60 sets idle, and tick 61 passes 60
    ''' and resets the count to 0. b_inactif stays set until Timer3 sees activity, so the idle
    ''' actions do not repeat.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        On Error Resume Next

        Static b_orange As Boolean = False


        t_auto += 1

        With My.Settings

            '###################### AUTO ##################################

            If .b_Mode_Auto Then
                If b_inactif = False Then

                    If t_auto > (.T_inactif - 5) Then

                        If .b_jouer_beep Then

                            ' b_beep_ok allows only one beep across the warning ticks; Timer3
                            ' clears it when activity is seen.
                            If b_beep_ok = False Then
                                Beep()
                                b_beep_ok = True
                            End If

                        End If

                        ' b_orange is Static across ticks, so the icon alternates each second
                        ' between orange and the normal state.
                        If b_orange = True Then
                            b_orange = False
                            Modif_Icone()

                        Else
                            b_orange = True
                            ntInc.Icon = My.Resources.orange
                        End If
                    End If

                    If t_auto >= .T_inactif Then

                        ' b_inactif is set before Masquer_tout and StandBy_Mode run, so HideIcones
                        ' does not save the idle-time hide as the user's choice.
                        b_inactif = True

                        If .b_Empty_RecycleBin Then
                            Empty_RecycleBin()
                        End If

                        ' When standby is on, it replaces the other idle actions: the icon
                        ' refresh, hiding, minimising, locking and screen-off are all skipped.
                        If .b_Standby_Mode Then
                            StandBy_Mode()

                        Else
                            Modif_Icone()
                            Masquer_tout()
                            If .b_action_ecran_auto Then Eteindre_ECRAN()

                        End If

                    End If
                End If
            End If

            ' This reset runs in every mode, which keeps t_auto bounded. After going idle the
            ' count starts again from 0, but the auto block stays skipped while b_inactif is set.
            If t_auto > .T_inactif Then t_auto = 0


            '###################### Power OFF et screen OFF ##################################

            If .b_action_ecran_prog Then
                ' The hour and minute are formatted as two digits and compared with the stored
                ' choices, and the second must be "00". The action therefore fires only on a tick
                ' that lands in that second; for example, 22:30:00 matches "22" and "30". If
                ' activity was seen on the last Timer3 tick, a warning message is shown instead.
                If Format(Date.Now.Hour, "00") = .choix_Screen_HH And Format(Date.Now.Minute, "00") = .choix_Screen_MM And Format(Date.Now.Second, "00") = "00" Then
                    If Not b_Activite Then
                        Eteindre_ECRAN()
                    Else
                        MsgBox(lang(23), MsgBoxStyle.Exclamation)
                    End If
                End If
            End If


            ' Works like the screen schedule, using the power hour and minute and lang(24) for the
            ' warning.
            If .b_action_power_prog Then
                If Format(Date.Now.Hour, "00") = .choix_Power_HH And Format(Date.Now.Minute, "00") = .choix_Power_MM And Format(Date.Now.Second, "00") = "00" Then

                    If Not b_Activite Then
                        Eteindre_ORDI()
                    Else
                        MsgBox(lang(24), MsgBoxStyle.Exclamation)
                    End If
                End If
            End If

        End With

    End Sub


    ''' <summary>
    ''' Detects activity on each tick. It clears b_Activite, refreshes the screen size and polls
    ''' virtual keys 1 to 255 outside the skip list; a negative GetAsyncKeyState result counts as a
    ''' key press. It then compares the pointer with the previous sample. Any activity resets t_auto
    ''' and b_beep_ok, and leaves the idle state through Afficher_tout_Inactif.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer3.Tick

        On Error Resume Next

        Static i As Integer

        b_Activite = False

        desktopH = Screen.PrimaryScreen.Bounds.Height
        desktopW = Screen.PrimaryScreen.Bounds.Width

        Pos_X = MousePosition.X
        Pos_Y = MousePosition.Y

        For i = 1 To 255

            Select Case i
                ' Skipping VK_ACTION and VK_LWIN keeps the Win+M keystrokes that Minimize_windows
                ' injects from counting as user activity, so they do not cancel the idle state they
                ' belong to.
                Case 76, VK_ACTION, VK_LWIN, 121, 122, 123
                Case Else

                    If GetAsyncKeyState(i) < 0 Then

                        If b_inactif Then
                            Afficher_tout_Inactif()
                            b_inactif = False
                        End If

                        t_auto = 0
                        b_Activite = True
                        b_beep_ok = False

                    End If

            End Select
        Next


        '####################### gestion de la position de la mesouris ################
        If Pos_X > (Pos_X_old + Mouse_diff) Or Pos_X < (Pos_X_old - Mouse_diff) Or Pos_Y > (Pos_Y_old + Mouse_diff) Or Pos_Y < (Pos_Y_old - Mouse_diff) Then

            ' Movement beyond Mouse_diff on either axis counts. With Pos_X_old = 500 and
            ' Mouse_diff = 50, X = 540 is ignored and X = 560 counts, after which Mouse_diff drops
            ' to 0.
            Mouse_diff = 0
            If b_inactif Then
                Afficher_tout_Inactif()
                b_inactif = False
            End If
            t_auto = 0
            b_Activite = True
            b_beep_ok = False
        End If
        ' The icon is refreshed only outside the last five ticks, so Timer2's orange blink is not
        ' overwritten. With T_inactif = 300, refreshing stops once t_auto reaches 295.
        If t_auto < (My.Settings.T_inactif - 5) Then Modif_Icone()

        ' The pointer is read again here instead of reusing Pos_X and Pos_Y; the new values become
        ' the reference for the next tick.
        Pos_X_old = MousePosition.X
        Pos_Y_old = MousePosition.Y

    End Sub

    ''' <summary>
    ''' b_action_icones_Auto also lets HideIcones act outside manual mode, and Masquer_tout reads it
    ''' to decide whether to hide the icons when idle.
    ''' </summary>
    Private Sub CacherIconesDuBureauToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CacherIconesDuBureauToolStripMenuItem.Click

        With My.Settings
            If .b_action_icones_Auto Then
                .b_action_icones_Auto = False
            Else
                .b_action_icones_Auto = True
            End If
            .Save()
            CacherIconesDuBureauToolStripMenuItem.Checked = .b_action_icones_Auto
        End With


    End Sub

    ''' <summary>
    ''' The toggle is accepted only in auto mode; otherwise the click leaves both the setting and
    ''' the check mark unchanged.
    ''' </summary>
    Private Sub MinimiserLesApplicationsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MinimiserLesApplicationsToolStripMenuItem.Click

        With My.Settings

            If .b_Mode_Auto Then
                If .b_action_windows Then
                    .b_action_windows = False
                Else
                    .b_action_windows = True
                End If
                .Save()
                MinimiserLesApplicationsToolStripMenuItem.Checked = .b_action_windows
            End If

        End With


    End Sub

    ''' <summary>
    ''' Read by Timer2 when the session goes idle and by FormClosing on exit.
    ''' </summary>
    Private Sub ViderLaCorbeilleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViderLaCorbeilleToolStripMenuItem.Click


        With My.Settings
            If .b_Empty_RecycleBin Then
                .b_Empty_RecycleBin = False
            Else
                .b_Empty_RecycleBin = True
            End If
            .Save()
            ViderLaCorbeilleToolStripMenuItem.Checked = .b_Empty_RecycleBin
        End With


    End Sub

    ''' <summary>
    ''' Read by Masquer_tout when the session goes idle.
    ''' </summary>
    Private Sub VerrouillerLaSessionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerrouillerLaSessionToolStripMenuItem.Click


        With My.Settings
            If .b_action_session Then
                .b_action_session = False
            Else
                .b_action_session = True
            End If
            .Save()
            VerrouillerLaSessionToolStripMenuItem.Checked = .b_action_session
        End With


    End Sub


    ''' <summary>
    ''' Read by Timer2 after Masquer_tout, to turn the screen off when the session goes idle.
    ''' </summary>
    Private Sub Monitor_Off_Auto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Monitor_Off_Auto.Click


        With My.Settings
            If .b_action_ecran_auto Then
                .b_action_ecran_auto = False
            Else
                .b_action_ecran_auto = True
            End If
            .Save()
            Monitor_Off_Auto.Checked = .b_action_ecran_auto
        End With


    End Sub

    ''' <summary>
    ''' When on, Timer2 calls StandBy_Mode at idle instead of the other idle actions.
    ''' </summary>
    Private Sub VeilleProlongéToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VeilleProlongéToolStripMenuItem.Click


        With My.Settings
            If .b_Standby_Mode Then
                .b_Standby_Mode = False
            Else
                .b_Standby_Mode = True
            End If
            .Save()
            VeilleProlongéToolStripMenuItem.Checked = .b_Standby_Mode
        End With


    End Sub


    ''' <summary>
    ''' Stores 1 for the screen schedule, as opposed to 2 for power in Power_Off_Prog_Click, and
    ''' saves it before showing Form2.
    ''' </summary>
    Private Sub Monitor_Off_Prog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Monitor_Off_Prog.Click

        With My.Settings
            .choix_Change_HHMM = 1
            .Save()
            Form2.Show()
        End With

    End Sub

    Private Sub Power_Off_Prog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Power_Off_Prog.Click

        With My.Settings
            .choix_Change_HHMM = 2
            .Save()
            Form2.Show()
        End With

    End Sub

    ''' <summary>
    ''' The language is saved first, and then Mise_A_Jour_Menu applies it to every text.
    ''' </summary>
    Private Sub FrançaisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FrançaisToolStripMenuItem.Click

        With My.Settings
            .langue = "fr"
            .Save()
        End With


        Mise_A_Jour_Menu()


    End Sub

    Private Sub AnglaisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnglaisToolStripMenuItem.Click
        With My.Settings
            .langue = "en"
            .Save()
        End With

        Mise_A_Jour_Menu()

    End Sub

    ''' <summary>
    ''' Each Minutes_* handler stores the timeout in seconds (minutes × 60, here 60), unchecks the
    ''' other entries and calls Mise_A_Jour_Menu to set the text. t_auto is not reset, so if it is
    ''' already past the new timeout (for example 200 when 60 is chosen), the next Timer2 tick in
    ''' auto mode sets idle at once.
    ''' </summary>
    Private Sub Minutes_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Minutes_1.Click
        With My.Settings
            .T_inactif = 60
            .Save()
        End With
        Minutes_1.Checked = True
        Minutes_2.Checked = False
        Minutes_3.Checked = False
        Minutes_4.Checked = False
        Minutes_5.Checked = False
        Minutes_10.Checked = False
        Minutes_20.Checked = False
        Minutes_30.Checked = False
        Mise_A_Jour_Menu()
    End Sub

    Private Sub Minutes_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Minutes_2.Click
        With My.Settings
            .T_inactif = 120
            .Save()
        End With
        Minutes_1.Checked = False
        Minutes_2.Checked = True
        Minutes_3.Checked = False
        Minutes_4.Checked = False
        Minutes_5.Checked = False
        Minutes_10.Checked = False
        Minutes_20.Checked = False
        Minutes_30.Checked = False
        Mise_A_Jour_Menu()
    End Sub

    Private Sub Minutes_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Minutes_3.Click
        With My.Settings
            .T_inactif = 180
            .Save()
        End With
        Minutes_1.Checked = False
        Minutes_2.Checked = False
        Minutes_3.Checked = True
        Minutes_4.Checked = False
        Minutes_5.Checked = False
        Minutes_10.Checked = False
        Minutes_20.Checked = False
        Minutes_30.Checked = False
        Mise_A_Jour_Menu()
    End Sub

    Private Sub Minutes_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Minutes_4.Click
        With My.Settings
            .T_inactif = 240
            .Save()
        End With
        Minutes_1.Checked = False
        Minutes_2.Checked = False
        Minutes_3.Checked = False
        Minutes_4.Checked = True
        Minutes_5.Checked = False
        Minutes_10.Checked = False
        Minutes_20.Checked = False
        Minutes_30.Checked = False
        Mise_A_Jour_Menu()
    End Sub

    Private Sub Minutes_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Minutes_5.Click

        With My.Settings
            .T_inactif = 300
            .Save()
        End With
        Minutes_1.Checked = False
        Minutes_2.Checked = False
        Minutes_3.Checked = False
        Minutes_4.Checked = False
        Minutes_5.Checked = True
        Minutes_10.Checked = False
        Minutes_20.Checked = False
        Minutes_30.Checked = False
        Mise_A_Jour_Menu()
    End Sub

    Private Sub Minutes_10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Minutes_10.Click
        With My.Settings
            .T_inactif = 600
            .Save()
        End With
        Minutes_1.Checked = False
        Minutes_2.Checked = False
        Minutes_3.Checked = False
        Minutes_4.Checked = False
        Minutes_5.Checked = False
        Minutes_10.Checked = True
        Minutes_20.Checked = False
        Minutes_30.Checked = False
        Mise_A_Jour_Menu()
    End Sub

    Private Sub Minutes_20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Minutes_20.Click
        With My.Settings
            .T_inactif = 1200
            .Save()
        End With
        Minutes_1.Checked = False
        Minutes_2.Checked = False
        Minutes_3.Checked = False
        Minutes_4.Checked = False
        Minutes_5.Checked = False
        Minutes_10.Checked = False
        Minutes_20.Checked = True
        Minutes_30.Checked = False
        Mise_A_Jour_Menu()
    End Sub

    Private Sub Minutes_30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Minutes_30.Click
        With My.Settings
            .T_inactif = 1800
            .Save()
        End With
        Minutes_1.Checked = False
        Minutes_2.Checked = False
        Minutes_3.Checked = False
        Minutes_4.Checked = False
        Minutes_5.Checked = False
        Minutes_10.Checked = False
        Minutes_20.Checked = False
        Minutes_30.Checked = True
        Mise_A_Jour_Menu()
    End Sub


    ''' <summary>
    ''' Maps choices 0 to 5 to the hot-spot rectangle and saves the choice. At 1920x1080: 0 gives
    ''' row 0 across X 0 to 1919, 2 gives the single pixel (1919, 0), and 3 gives row 1079. Any
    ''' other value behaves like 0, but the raw value is still stored.
    ''' </summary>
    Private Sub choix_Mouse_XY(ByVal choix As Integer)


        TopScreenToolStripMenuItem.Checked = False
        TopLeftToolStripMenuItem.Checked = False
        TopRightToolStripMenuItem.Checked = False
        BottomToolStripMenuItem.Checked = False
        BottomLeftToolStripMenuItem.Checked = False
        BottomRightToolStripMenuItem.Checked = False

        Select Case choix
            Case 0
                TopScreenToolStripMenuItem.Checked = True
                Mouse_X1 = 0
                Mouse_X2 = desktopW - 1
                Mouse_Y1 = 0
                Mouse_Y2 = 0
            Case 1
                TopLeftToolStripMenuItem.Checked = True
                Mouse_X1 = 0
                Mouse_X2 = 0
                Mouse_Y1 = 0
                Mouse_Y2 = 0
            Case 2
                TopRightToolStripMenuItem.Checked = True
                Mouse_X1 = desktopW - 1
                Mouse_X2 = desktopW - 1
                Mouse_Y1 = 0
                Mouse_Y2 = 0
            Case 3
                BottomToolStripMenuItem.Checked = True
                Mouse_X1 = 0
                Mouse_X2 = desktopW - 1
                Mouse_Y1 = desktopH - 1
                Mouse_Y2 = desktopH - 1
            Case 4
                BottomLeftToolStripMenuItem.Checked = True
                Mouse_X1 = 0
                Mouse_X2 = 0
                Mouse_Y1 = desktopH - 1
                Mouse_Y2 = desktopH - 1
            Case 5
                BottomRightToolStripMenuItem.Checked = True
                Mouse_X1 = desktopW - 1
                Mouse_X2 = desktopW - 1
                Mouse_Y1 = desktopH - 1
                Mouse_Y2 = desktopH - 1
            Case Else
                TopScreenToolStripMenuItem.Checked = True
                Mouse_X1 = 0
                Mouse_X2 = desktopW - 1
                Mouse_Y1 = 0
                Mouse_Y2 = 0
        End Select

        With My.Settings
            .Choix_Position_Mouse_XY = choix
            .Save()
        End With


    End Sub

    Private Sub TopScreenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopScreenToolStripMenuItem.Click
        choix_Mouse_XY(0)
    End Sub

    Private Sub TopLeftToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopLeftToolStripMenuItem.Click
        choix_Mouse_XY(1)
    End Sub

    Private Sub TopRightToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopRightToolStripMenuItem.Click
        choix_Mouse_XY(2)
    End Sub

    Private Sub BottomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BottomToolStripMenuItem.Click
        choix_Mouse_XY(3)
    End Sub

    Private Sub BottomLeftToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BottomLeftToolStripMenuItem.Click
        choix_Mouse_XY(4)
    End Sub

    Private Sub BottomRightToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BottomRightToolStripMenuItem.Click
        choix_Mouse_XY(5)
    End Sub


    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
        Form3.Show()
    End Sub

    ''' <summary>
    ''' On each tick it shows the red2 icon and beeps if enabled, counting towards the three ticks
    ''' that Timer1 waits for. An exception clears the count.
    ''' </summary>
    Private Sub Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer4.Tick

        Try
            ntInc.Icon = My.Resources.red2
            t_flip_flop += 1

            If My.Settings.b_jouer_beep Then Beep()

        Catch ex As Exception
            t_flip_flop = 0
        End Try

    End Sub

    ''' <summary>
    ''' This setting controls the Timer2 warning beep, the Timer4 hot-spot beeps and the tray-click
    ''' beep.
    ''' </summary>
    Private Sub AvertisementSonoreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AvertisementSonoreToolStripMenuItem.Click

        With My.Settings
            If .b_jouer_beep Then
                .b_jouer_beep = False
            Else
                .b_jouer_beep = True
            End If
            .Save()
            AvertisementSonoreToolStripMenuItem.Checked = .b_jouer_beep
        End With


    End Sub

End Class
