''' <summary>
''' Reaches the program as it runs: the default Form1 that My.Application starts, its private
''' handlers and fields, and the settings it keeps.
''' </summary>
Module Outils

    Private Const Membres As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public

    Function Reglages() As ZapIcones.My.MySettings
        Return ZapIcones.My.MySettings.Default
    End Function

    ''' <summary>
    ''' The default Form1, shown once as My.Application shows it, with its timers stopped so that
    ''' only the tests tick them; the settings are set back to one known state.
    ''' </summary>
    Function Principal() As Form1
        Dim f As Form1 = ZapIcones.My.MyProject.Forms.Form1
        If Not f.IsHandleCreated Then
            f.Show()
            f.Timer1.Enabled = False
            f.Timer2.Enabled = False
            f.Timer3.Enabled = False
        End If
        With Reglages()
            .langue = "en"
            .b_anim_icone = True
            .b_Mode_Auto = True
            .b_Mode_Manuel = False
            .T_inactif = 60
            .b_jouer_beep = False
            .b_action_icones_Auto = False
            .b_action_windows = False
            .b_action_session = False
            .b_action_ecran_auto = False
            .b_Standby_Mode = False
            .b_Empty_RecycleBin = False
            .b_action_ecran_prog = False
            .b_action_power_prog = False
            .b_hide_icones_avant = False
            .Save()
        End With
        b_inactif = False
        f.Mise_A_Jour_Menu()
        Return f
    End Function

    Function Appeler(ByVal cible As Object, ByVal nom As String, ByVal ParamArray arguments() As Object) As Object
        Return cible.GetType().GetMethod(nom, Membres).Invoke(cible, arguments)
    End Function

    Sub Tic(ByVal f As Form1, ByVal minuteur As String)
        Appeler(f, minuteur & "_Tick", Nothing, EventArgs.Empty)
    End Sub

    Function Lire(ByVal cible As Object, ByVal nom As String) As Object
        Return cible.GetType().GetField(nom, Membres).GetValue(cible)
    End Function

    Sub Ecrire(ByVal cible As Object, ByVal nom As String, ByVal valeur As Object)
        cible.GetType().GetField(nom, Membres).SetValue(cible, valeur)
    End Sub

    ''' <summary>Writes a new list the way the first start does.</summary>
    Sub NouvelleListe(ByVal ParamArray noms() As String)
        Nouveau_Fichier_Proc()
        Charger_Proc()
        For Each nom As String In noms
            NEW_Proc.Nom = nom
            Ajouter_Proc()
        Next
    End Sub

    Function Liste() As XmlDocument
        Dim document As New XmlDocument
        document.Load(Reglages().FichierCONF)
        Return document
    End Function

    ''' <summary>Windows always has this key; Mono's registry in the test HOME does not.</summary>
    Function CleRun() As Microsoft.Win32.RegistryKey
        Return Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
    End Function

    ''' <summary>
    ''' Points windir at a folder whose system32\rundll32.exe writes its arguments to the file
    ''' returned, so that a test sees whether the session lock was asked for.
    ''' </summary>
    Function Rundll32() As String
        Dim dossier As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(IO.Path.Combine(dossier, "system32"))
        Environment.SetEnvironmentVariable("windir", dossier)
        Return Enregistreur(IO.Path.Combine(dossier, "system32", "rundll32.exe"), IO.Path.Combine(dossier, "appels"))
    End Function

    ''' <summary>The same for the nircmd.exe that the program starts from its own folder.</summary>
    Function Nircmd() As String
        Return Enregistreur(IO.Path.Combine(Application.StartupPath, "nircmd.exe"), IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName()))
    End Function

    Private Function Enregistreur(ByVal exe As String, ByVal appels As String) As String
        IO.File.WriteAllText(exe, "#!/bin/sh" & vbLf & "echo ""$*"" >> '" & appels & "'" & vbLf)
        Process.Start("chmod", "+x " & exe).WaitForExit()
        Return appels
    End Function

    ''' <summary>Whether the desktop icons show, asked of the window that HideIcones hides.</summary>
    Function IconesVisibles(ByVal f As Form1) As Boolean
        Dim icones = Appeler(f, "GetWindow", Appeler(f, "GetWindow", Appeler(f, "FindWindow", "Progman", Nothing), 5), 5)
        Dim avant As Integer = Appeler(f, "ShowWindow", icones, 0)
        Appeler(f, "ShowWindow", icones, avant * 5)
        Return avant <> 0
    End Function

End Module
