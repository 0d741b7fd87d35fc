''' <summary>The rules that the program's actions rest on.</summary>
Public Class Regles

    <Fact>
    Public Sub Compte_d_inactivite_avertissement_et_remise_a_zero()
        Dim f = Principal()
        Dim s = Reglages()
        s.b_jouer_beep = True
        s.Save()
        Tic(f, "Timer3")
        ' From a count of 54, one Timer2 and one Timer3 tick give 55 without the warning; the next
        ' Timer2 tick at 55 sets b_beep_ok.
        Ecrire(f, "t_auto", 54.0)
        Tic(f, "Timer2")
        Tic(f, "Timer3")
        Assert.Equal(55.0, Lire(f, "t_auto"))
        Assert.False(Lire(f, "b_beep_ok"))
        Tic(f, "Timer2")
        Assert.True(Lire(f, "b_beep_ok"))

        ' A mouse move resets the count and the warning, and ends the idle state.
        b_inactif = True
        ' Putting Pos_X_old 100 pixels off the cursor makes the next Timer3 tick see a move
        ' without moving the real cursor.
        Ecrire(f, "Pos_X_old", Control.MousePosition.X + 100)
        Tic(f, "Timer3")
        Assert.Equal(0.0, Lire(f, "t_auto"))
        Assert.False(Lire(f, "b_beep_ok"))
        Assert.True(Lire(f, "b_Activite"))
        Assert.False(b_inactif)

        ' With auto mode off nothing happens, and the count starts again past T_inactif.
        s.b_Mode_Auto = False
        s.b_action_icones_Auto = True
        s.Save()
        ' 60 equals T_inactif, yet with auto mode off no idle state comes even with an auto action
        ' checked, and the count drops to 0.
        Ecrire(f, "t_auto", 60.0)
        Tic(f, "Timer2")
        Assert.False(b_inactif)
        Assert.Equal(0.0, Lire(f, "t_auto"))
    End Sub

    <Fact>
    Public Sub La_veille_remplace_masquer_et_ecran()
        Dim f = Principal()
        Dim s = Reglages()
        s.b_Standby_Mode = True
        s.b_action_icones_Auto = True
        s.b_action_session = True
        s.Save()
        ' An empty list leaves no listed process that could hold the actions back, so only the
        ' standby choice decides.
        NouvelleListe()
        Dim appels = Rundll32()
        ' One Timer2 tick from 59 reaches the idle time of 60.
        Ecrire(f, "t_auto", 59.0)
        Tic(f, "Timer2")
        Assert.True(b_inactif)
        ' Idle is reached, but with standby chosen the icons stay shown and rundll32 writes no
        ' log, so no lock was asked for.
        Assert.False(s.b_hide_icones_avant)
        Assert.False(IO.File.Exists(appels))
    End Sub

    <Fact>
    Public Sub Un_processus_liste_en_cours_bloque_l_action()
        Principal()
        Dim s = Reglages()
        s.b_action_session = True
        s.Save()
        Dim appels = Rundll32()
        ' A copy of /bin/sleep named video gives a running process whose name matches the second
        ' list entry.
        Dim video As String = IO.Path.Combine(IO.Path.GetDirectoryName(appels), "video")
        IO.File.Copy("/bin/sleep", video)
        NouvelleListe("wmplayer", "video")
        Using enCours As Process = Process.Start(video, "60")
            Threading.SpinWait.SpinUntil(Function() Process.GetProcessesByName("video").Length > 0, 5000)
            Verrouiller_Session()
            enCours.Kill()
        End Using
        ' No log file means Verrouiller_Session skipped the lock while a listed process ran.
        Assert.False(IO.File.Exists(appels))
        ' An erased entry no longer blocks.
        Effacer_Proc(2)
        Verrouiller_Session()
        ' The recording script creates its log on its first call, so the file's presence shows the
        ' lock was asked for.
        Assert.True(IO.File.Exists(appels))
    End Sub

    <Fact>
    Public Sub Zone_de_chaque_choix()
        Dim f = Principal()
        Dim w = Screen.PrimaryScreen.Bounds.Width - 1
        Dim h = Screen.PrimaryScreen.Bounds.Height - 1
        ' Rows hold X1, X2, Y1, Y2 for choices 0 to 5 in the order of items; on 1920 by 1080,
        ' top-right is {1919, 1919, 0, 0}.
        Dim attendu = {({0, w, 0, 0}), ({0, 0, 0, 0}), ({w, w, 0, 0}), ({0, w, h, h}), ({0, 0, h, h}), ({w, w, h, h})}
        Dim items = {f.TopScreenToolStripMenuItem, f.TopLeftToolStripMenuItem, f.TopRightToolStripMenuItem, f.BottomToolStripMenuItem, f.BottomLeftToolStripMenuItem, f.BottomRightToolStripMenuItem}
        For choix = 0 To 5
            items(choix).PerformClick()
            Assert.Equal(attendu(choix), {Lire(f, "Mouse_X1"), Lire(f, "Mouse_X2"), Lire(f, "Mouse_Y1"), Lire(f, "Mouse_Y2")})
            Assert.Equal(choix, Reglages().Choix_Position_Mouse_XY)
            Assert.Equal(1, items.Where(Function(i) i.Checked).Count)
            Assert.True(items(choix).Checked)
        Next
        ' Any other choice is the top edge, stored as given.
        Appeler(f, "choix_Mouse_XY", 9)
        Assert.Equal(attendu(0), {Lire(f, "Mouse_X1"), Lire(f, "Mouse_X2"), Lire(f, "Mouse_Y1"), Lire(f, "Mouse_Y2")})
        Assert.Equal(9, Reglages().Choix_Position_Mouse_XY)
    End Sub

    <Fact>
    Public Sub Extinction_a_HH_MM_00_seulement()
        Dim f = Principal()
        Dim s = Reglages()
        NouvelleListe("wmplayer")
        Dim heure = Date.Now.AddMinutes(1)
        s.b_Mode_Auto = False
        s.b_action_ecran_prog = True
        ' Format pads to two digits, so hour 7 is stored as 07.
        s.choix_Screen_HH = Format(heure.Hour, "00")
        s.choix_Screen_MM = Format(heure.Minute, "00")
        s.Save()
        ' Eteindre_ECRAN reads the list before it turns the screen off, which leaves Select_Proc on
        ' its last entry.
        Select_Proc.Index = 0
        Tic(f, "Timer2")
        Assert.Equal(0, Select_Proc.Index)
        ' Waits for the chosen minute, so the next tick falls within its first second.
        Do While Date.Now.Minute <> heure.Minute
            Threading.Thread.Sleep(20)
        Loop
        Ecrire(f, "b_Activite", False)
        Tic(f, "Timer2")
        Assert.Equal(1, Select_Proc.Index)
        Select_Proc.Index = 0
        ' After 1.1 seconds the clock is past second 00, so a tick in the same minute no longer
        ' acts.
        Threading.Thread.Sleep(1100)
        Tic(f, "Timer2")
        Assert.Equal(0, Select_Proc.Index)
    End Sub

    <Fact>
    Public Sub Langue_du_systeme_quand_aucune_n_est_choisie()
        Dim f = Principal()
        Reglages().langue = ""
        f.Mise_A_Jour_Menu()
        ' Takes the language part of the installed UI culture, fr-CA giving fr; any other language
        ' is expected to give en.
        Dim attendue = If(Globalization.CultureInfo.InstalledUICulture.IetfLanguageTag.Split("-"c)(0) = "fr", "fr", "en")
        Assert.Equal(attendue, Reglages().langue)
        Assert.Equal(If(attendue = "fr", "Quitter", "Exit"), f.ExitToolStripMenuItem.Text)
    End Sub

    <Fact>
    Public Sub Temps_inconnu_remplace_par_300()
        Dim f = Principal()
        ' 45 is not one of the menu's durations, so the menu refresh stores 300 and checks the
        ' five-minute item.
        Reglages().T_inactif = 45
        f.Mise_A_Jour_Menu()
        Assert.Equal(300, Reglages().T_inactif)
        Assert.True(f.Minutes_5.Checked)
    End Sub

    <Fact>
    Public Sub Liste_numerotee_effacee_et_lue()
        Principal()
        NouvelleListe("a", "b", "c")
        ' Erasing entry 2 blanks its name but keeps the node, so d is added as I4 and nb becomes
        ' 4.
        Effacer_Proc(2)
        NEW_Proc.Nom = "d"
        Ajouter_Proc()
        Dim document = Liste()
        Assert.Equal("4", document.SelectSingleNode("xml/Proc/@nb").Value)
        Assert.Equal({"a", "", "c", "d"}, document.SelectNodes("xml/Proc/*/@Nom").Cast(Of XmlNode).Select(Function(n) n.Value))
        Nb_Proc = 0
        Charger_Proc()
        Assert.Equal(4, Nb_Proc)

        ' A path that is not there fails; the readers keep what they had.
        Dim fichier As New XMLFile
        fichier.OpenFile(Reglages().FichierCONF)
        Assert.ThrowsAny(Of Exception)(Function() fichier.GetAttribute("xml/Proc/I9", "Nom", 0))
        Select_Proc.Nom = "x"
        Lecture_proc(9)
        Assert.Equal("x", Select_Proc.Nom)
        ' With the file gone, Charger_Proc neither fails nor resets the count, which stays at 4.
        IO.File.Delete(Reglages().FichierCONF)
        Charger_Proc()
        Assert.Equal(4, Nb_Proc)
    End Sub

    <Fact>
    Public Sub Annuler_garde_l_heure_et_desarme()
        Dim f = Principal()
        Dim s = Reglages()
        s.choix_Power_HH = "21"
        s.choix_Power_MM = "15"
        s.b_action_power_prog = True
        s.Save()
        f.Power_Off_Prog.PerformClick()
        Dim d = ZapIcones.My.MyProject.Forms.Form2
        Assert.Equal("21", d.DUD_H.Text)
        d.DUD_H.Text = "05"
        ' Cancelling drops the typed 05, keeps 21, and disarms the power action and its menu
        ' check.
        d.btn_Annuler.PerformClick()
        Assert.False(s.b_action_power_prog)
        Assert.Equal("21", s.choix_Power_HH)
        Assert.False(f.Power_Off_Prog.Checked)
    End Sub

End Class
