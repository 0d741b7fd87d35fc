''' <summary>One short test for each thing the program does from its tray menu and forms.</summary>
Public Class Travaux

    <Fact>
    Public Sub Demarrage_cree_la_liste_puis_la_relit()
        Principal()
        Dim s = Reglages()
        ' An empty FichierCONF makes the start behave as the first one and write a fresh list.
        s.FichierCONF = ""
        s.b_AutoStart = True
        s.Save()
        CleRun()
        Dim f As New Form1
        f.Show()
        Dim document = Liste()
        Assert.EndsWith("ZapIcones_CONF.xml", s.FichierCONF)
        ' The first start writes two entries, wmplayer as I1 and vlc as I2, then reads them back,
        ' so Nb_Proc is 2.
        Assert.Equal("2", document.SelectSingleNode("xml/Proc/@nb").Value)
        Assert.Equal("wmplayer", document.SelectSingleNode("xml/Proc/I1/@Nom").Value)
        Assert.Equal("vlc", document.SelectSingleNode("xml/Proc/I2/@Nom").Value)
        Assert.Equal(2, Nb_Proc)
        Assert.True(f.ntInc.Visible)
        Assert.NotNull(f.ntInc.Icon)
        Assert.Equal("ZapIcones - Mode Auto ", f.ntInc.Text)
        Assert.Equal("Exit", f.ExitToolStripMenuItem.Text)
        ' With b_AutoStart on, the start writes the executable path under the value named
        ' ZapIcones.
        Assert.Equal(Application.ExecutablePath, CleRun().GetValue("ZapIcones"))
        ' A real start leaves all three timers running, unlike Principal, which stops them.
        Assert.True(f.Timer1.Enabled AndAlso f.Timer2.Enabled AndAlso f.Timer3.Enabled)
        f.Dispose()

        ' A later start reads the list it finds.
        IO.File.WriteAllText(s.FichierCONF, "<xml fr=""ZapIcones""><Proc nb=""1""><I1 Nom=""x"" /></Proc></xml>")
        ' Zeroing the count shows that the 1 comes from reading the hand-written file.
        Nb_Proc = 0
        f = New Form1
        f.Show()
        Assert.Equal(1, Nb_Proc)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Un_second_demarrage_rend_l_icone_et_s_arrete()
        Dim dossier As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(IO.Path.Combine(dossier, "premier"))
        Dim premier As String = IO.Path.Combine(dossier, "premier", "ZapIcones")
        Dim mono As String = IO.Path.Combine(dossier, "ZapIcones")
        ' A copy of /bin/sleep named ZapIcones gives a process with that name before the second
        ' start.
        IO.File.Copy("/bin/sleep", premier)
        ' The runtime hosting these tests is copied under the name ZapIcones, so the process that
        ' runs ZapIcones.exe below bears that name too.
        IO.File.Copy(Process.GetCurrentProcess().MainModule.FileName, mono)
        Process.Start("chmod", "+x " & premier & " " & mono).WaitForExit()
        Dim enCours As Process = Process.Start(premier, "60")
        Threading.SpinWait.SpinUntil(Function() Process.GetProcessesByName("ZapIcones").Length > 0, 5000)
        Try
            Dim second As Process = Process.Start(mono, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ZapIcones.exe"))
            Assert.True(second.WaitForExit(30000))
        Finally
            enCours.Kill()
        End Try
        ' Finds the user.config that the second start saved under the local application data
        ' folder.
        Dim reglage As String = IO.Directory.GetFiles(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "ZapIcones"), "user.config", IO.SearchOption.AllDirectories)(0)
        Dim document As New XmlDocument
        document.Load(reglage)
        Assert.Equal("True", document.SelectSingleNode("//setting[@name='b_anim_icone']/value").InnerText)

        ' The running one takes the saved value at its next Modif_Icone.
        Dim f = Principal()
        f.ntInc.Visible = False
        ' Memory now says false while the file says True, so a visible icon after Modif_Icone
        ' shows the saved value was used.
        Reglages().b_anim_icone = False
        Appeler(f, "Modif_Icone")
        Assert.True(f.ntInc.Visible)
    End Sub

    <Fact>
    Public Sub Options_demarrage_auto_icone_et_liste()
        Dim f = Principal()
        NouvelleListe("wmplayer", "vlc")
        CleRun()
        Dim o = ZapIcones.My.MyProject.Forms.Form3
        o.Show()
        ' Checking writes the executable path into the Run key; unchecking removes the value.
        o.chk_autostart.Checked = True
        Assert.Equal(Application.ExecutablePath, CleRun().GetValue("ZapIcones"))
        o.chk_autostart.Checked = False
        Assert.Null(CleRun().GetValue("ZapIcones"))

        ' Each call toggles the tray icon, hidden first and shown again.
        Appeler(o, "chk_icone_Click", Nothing, EventArgs.Empty)
        Assert.False(f.ntInc.Visible)
        Appeler(o, "chk_icone_Click", Nothing, EventArgs.Empty)
        Assert.True(f.ntInc.Visible)

        o.txt_Proc.Text = "foo"
        o.btn_ajouter.PerformClick()
        ' foo is appended after the two entries as I3.
        Assert.Equal("foo", Liste().SelectSingleNode("xml/Proc/I3/@Nom").Value)
        o.txt_Proc.Text = ""
        ' An empty name adds nothing, so the list view keeps three rows.
        o.btn_ajouter.PerformClick()
        Assert.Equal(3, o.LV_Proc.Items.Count)

        o.LV_Proc.Items(1).Selected = True
        ' Clicking the selected second row puts its name into the text box, ready for removal.
        Appeler(o, "LV_Proc_Click", Nothing, EventArgs.Empty)
        Assert.Equal("vlc", o.txt_Proc.Text)
        o.btn_supprimer.PerformClick()
        ' Removal blanks I2's name in the file; the view drops the row but keeps the numbers 1 and
        ' 3 of the entries left.
        Assert.Equal("", Liste().SelectSingleNode("xml/Proc/I2/@Nom").Value)
        Assert.Equal({"1", "3"}, o.LV_Proc.Items.Cast(Of ListViewItem).Select(Function(l) l.Text))
        o.Close()
    End Sub

    <Fact>
    Public Sub Mode_auto_agit_apres_le_temps_d_inactivite()
        Dim f = Principal()
        Dim s = Reglages()
        f.AutoManuelToolStripMenuItem.PerformClick()
        Assert.False(s.b_Mode_Auto)
        f.AutoManuelToolStripMenuItem.PerformClick()
        f.Minutes_2.PerformClick()
        ' Durations are stored in seconds: two minutes is 120, one is 60.
        Assert.Equal(120, s.T_inactif)
        f.Minutes_1.PerformClick()
        Assert.Equal(60, s.T_inactif)
        Assert.True(f.Minutes_1.Checked And Not f.Minutes_2.Checked)
        For Each item In {f.CacherIconesDuBureauToolStripMenuItem, f.MinimiserLesApplicationsToolStripMenuItem, f.ViderLaCorbeilleToolStripMenuItem, f.VerrouillerLaSessionToolStripMenuItem, f.Monitor_Off_Auto, f.VeilleProlongéToolStripMenuItem}
            item.PerformClick()
            Assert.True(item.Checked)
        Next
        Assert.True(s.b_action_icones_Auto And s.b_action_windows And s.b_Empty_RecycleBin And s.b_action_session And s.b_action_ecran_auto And s.b_Standby_Mode)
        ' Standby is switched back off, since while it is on the icon and lock actions are not
        ' run.
        f.VeilleProlongéToolStripMenuItem.PerformClick()
        Assert.False(s.b_Standby_Mode)

        NouvelleListe("wmplayer")
        Dim appels = Rundll32()
        Dim ecran = Nircmd()
        ' After one Timer3 tick, 60 pairs of Timer3 and Timer2 ticks reach T_inactif of 60, with
        ' idle asserted false before each pair.
        Tic(f, "Timer3")
        For i = 1 To 60
            Assert.False(b_inactif)
            Tic(f, "Timer3")
            Tic(f, "Timer2")
        Next
        Assert.True(b_inactif)
        ' At idle the icons are hidden, the tray text drops the mode, rundll32 is asked to lock
        ' and nircmd to turn the monitor off.
        Assert.False(IconesVisibles(f))
        Assert.Equal("ZapIcones", f.ntInc.Text)
        Assert.Equal("user32.dll,LockWorkStation", IO.File.ReadAllText(appels).Trim())
        Assert.Contains("monitor off", IO.File.ReadAllText(ecran))

        ' Input shows the icons again, in manual mode too where they were shown before.
        Ecrire(f, "Pos_X_old", Control.MousePosition.X + 100)
        Tic(f, "Timer3")
        Assert.True(IconesVisibles(f))
        f.ManuelToolStripMenuItem.PerformClick()
        ' In manual mode, one tick from 59 reaches idle and still hides the icons.
        Ecrire(f, "t_auto", 59.0)
        Tic(f, "Timer2")
        Assert.False(IconesVisibles(f))
        Ecrire(f, "Pos_X_old", Control.MousePosition.X + 100)
        Tic(f, "Timer3")
        Assert.True(IconesVisibles(f))

        ' The screen stays on at the idle time when only its set hour is chosen.
        f.Monitor_Off_Auto.PerformClick()
        s.b_action_ecran_prog = True
        s.choix_Screen_HH = ""
        s.Save()
        ecran = Nircmd()
        Ecrire(f, "t_auto", 59.0)
        Tic(f, "Timer2")
        Assert.True(b_inactif)
        Assert.DoesNotContain("monitor off", IO.File.ReadAllText(ecran))
    End Sub

    <Fact>
    Public Sub Heure_choisie_dans_Form2_arme_l_action()
        Dim f = Principal()
        Dim s = Reglages()
        ' Opening Form2 from the screen item sets choix_Change_HHMM to 1, so Valider stores the
        ' hour as the screen time.
        f.Monitor_Off_Prog.PerformClick()
        Assert.Equal(1, s.choix_Change_HHMM)
        Dim d = ZapIcones.My.MyProject.Forms.Form2
        d.DUD_H.Text = "07"
        d.DUD_M.Text = "30"
        d.btn_Valider.PerformClick()
        Assert.Equal("07", s.choix_Screen_HH)
        Assert.Equal("30", s.choix_Screen_MM)
        Assert.True(s.b_action_ecran_prog)
        Assert.True(f.Monitor_Off_Prog.Checked)
        ' The item's text ends with the chosen time in parentheses, and Form2 is disposed after
        ' Valider.
        Assert.EndsWith("( 07:30 )", f.Monitor_Off_Prog.Text)
        Assert.True(d.IsDisposed)
    End Sub

    <Fact>
    Public Sub Mode_manuel_bascule_les_icones_dans_la_zone()
        Dim f = Principal()
        Dim s = Reglages()
        f.ManuelToolStripMenuItem.PerformClick()
        Assert.True(s.b_Mode_Manuel)
        f.TopLeftToolStripMenuItem.PerformClick()
        ' A tick with the cursor away from the zone comes before the cursor is put in the corner
        ' at 0, 0.
        Cursor.Position = New Drawing.Point(300, 300)
        Tic(f, "Timer1")
        Cursor.Position = New Drawing.Point(0, 0)
        ' Six rounds of Timer1 and Timer4 with the cursor held in the corner, then one more Timer1
        ' tick, leave the icons hidden and Timer4 stopped.
        For i = 1 To 6
            Tic(f, "Timer1")
            Tic(f, "Timer4")
        Next
        Tic(f, "Timer1")
        Assert.True(s.b_hide_icones_avant)
        Assert.False(f.Timer4.Enabled)
    End Sub

    <Fact>
    Public Sub Clic_gauche_bascule_les_icones()
        Dim f = Principal()
        Dim s = Reglages()
        s.b_Mode_Manuel = True
        s.Save()
        Appeler(f, "ntInc_MouseClick", f.ntInc, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        Assert.False(s.b_hide_icones_avant)
        Appeler(f, "ntInc_MouseClick", f.ntInc, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.True(s.b_hide_icones_avant)
        ' A left click hides the icons and sets Mouse_diff to 50; a right click changes nothing,
        ' and a second left click shows them again.
        Assert.Equal(50, Lire(f, "Mouse_diff"))
        Appeler(f, "ntInc_MouseClick", f.ntInc, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.False(s.b_hide_icones_avant)
    End Sub

    <Fact>
    Public Sub Avertissement_sonore()
        Dim f = Principal()
        f.AvertisementSonoreToolStripMenuItem.PerformClick()
        Assert.True(Reglages().b_jouer_beep)
        Assert.True(f.AvertisementSonoreToolStripMenuItem.Checked)
        f.AvertisementSonoreToolStripMenuItem.PerformClick()
        Assert.False(Reglages().b_jouer_beep)
    End Sub

    <Fact>
    Public Sub Langue_des_menus_et_des_options()
        Dim f = Principal()
        f.FrançaisToolStripMenuItem.PerformClick()
        Assert.Equal("fr", Reglages().langue)
        Assert.Equal("Quitter", f.ExitToolStripMenuItem.Text)
        Assert.Equal("Ajouter", ZapIcones.My.MyProject.Forms.Form3.btn_ajouter.Text)
        f.AnglaisToolStripMenuItem.PerformClick()
        Assert.Equal("Exit", f.ExitToolStripMenuItem.Text)
        Assert.Equal("Add", ZapIcones.My.MyProject.Forms.Form3.btn_ajouter.Text)
        Assert.True(f.AnglaisToolStripMenuItem.Checked And Not f.FrançaisToolStripMenuItem.Checked)
    End Sub

    <Fact>
    Public Sub A_propos()
        Dim f = Principal()
        f.AboutToolStripMenuItem.PerformClick()
        Dim a = ZapIcones.My.MyProject.Forms.AboutBox1
        Assert.True(a.Visible)
        ' The title is About in English; the description is lang entry 19.
        Assert.Equal("About", a.Text)
        Assert.Equal(lang(19), a.lbl_Description.Text)
        a.btn_Valider.PerformClick()
        Assert.True(a.IsDisposed)
    End Sub

    <Fact>
    Public Sub Quitter_garde_l_etat_cache_et_retire_l_icone()
        Dim f = Principal()
        Dim s = Reglages()
        s.b_Mode_Manuel = True
        s.b_hide_icones_avant = True
        s.b_Empty_RecycleBin = True
        s.Save()
        f.ExitToolStripMenuItem.PerformClick()
        ' Exiting hides the tray icon and disposes the form, and the hidden-icons state survives a
        ' reload from disk.
        Assert.False(f.ntInc.Visible)
        Assert.True(f.IsDisposed)
        s.Reload()
        Assert.True(s.b_hide_icones_avant)
    End Sub

End Class
