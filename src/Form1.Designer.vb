<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ntInc = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.AutoManuelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Minutes_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Minutes_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.Minutes_3 = New System.Windows.Forms.ToolStripMenuItem
        Me.Minutes_4 = New System.Windows.Forms.ToolStripMenuItem
        Me.Minutes_5 = New System.Windows.Forms.ToolStripMenuItem
        Me.Minutes_10 = New System.Windows.Forms.ToolStripMenuItem
        Me.Minutes_20 = New System.Windows.Forms.ToolStripMenuItem
        Me.Minutes_30 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.CacherIconesDuBureauToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MinimiserLesApplicationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViderLaCorbeilleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VerrouillerLaSessionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Monitor_Off_Auto = New System.Windows.Forms.ToolStripMenuItem
        Me.VeilleProlongéToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.Monitor_Off_Prog = New System.Windows.Forms.ToolStripMenuItem
        Me.Power_Off_Prog = New System.Windows.Forms.ToolStripMenuItem
        Me.ManuelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TopScreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TopLeftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TopRightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BottomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BottomLeftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BottomRightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AvertisementSonoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.LangueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FrançaisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AnglaisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ntInc
        '
        Me.ntInc.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ntInc.Text = "ZapIcones"
        Me.ntInc.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsToolStripMenuItem, Me.ToolStripMenuItem5, Me.AutoManuelToolStripMenuItem, Me.ManuelToolStripMenuItem, Me.AvertisementSonoreToolStripMenuItem, Me.ToolStripMenuItem1, Me.LangueToolStripMenuItem, Me.AboutToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(184, 192)
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(180, 6)
        '
        'AutoManuelToolStripMenuItem
        '
        Me.AutoManuelToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Minutes_1, Me.Minutes_2, Me.Minutes_3, Me.Minutes_4, Me.Minutes_5, Me.Minutes_10, Me.Minutes_20, Me.Minutes_30, Me.ToolStripMenuItem4, Me.CacherIconesDuBureauToolStripMenuItem, Me.MinimiserLesApplicationsToolStripMenuItem, Me.ViderLaCorbeilleToolStripMenuItem, Me.VerrouillerLaSessionToolStripMenuItem, Me.Monitor_Off_Auto, Me.VeilleProlongéToolStripMenuItem, Me.ToolStripMenuItem3, Me.Monitor_Off_Prog, Me.Power_Off_Prog})
        Me.AutoManuelToolStripMenuItem.Name = "AutoManuelToolStripMenuItem"
        Me.AutoManuelToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.AutoManuelToolStripMenuItem.Text = "Auto"
        '
        'Minutes_1
        '
        Me.Minutes_1.Name = "Minutes_1"
        Me.Minutes_1.Size = New System.Drawing.Size(227, 22)
        Me.Minutes_1.Text = "1 minute"
        '
        'Minutes_2
        '
        Me.Minutes_2.Name = "Minutes_2"
        Me.Minutes_2.Size = New System.Drawing.Size(227, 22)
        Me.Minutes_2.Text = "2 minutes"
        '
        'Minutes_3
        '
        Me.Minutes_3.Name = "Minutes_3"
        Me.Minutes_3.Size = New System.Drawing.Size(227, 22)
        Me.Minutes_3.Text = "3 minutes"
        '
        'Minutes_4
        '
        Me.Minutes_4.Name = "Minutes_4"
        Me.Minutes_4.Size = New System.Drawing.Size(227, 22)
        Me.Minutes_4.Text = "4 minutes"
        '
        'Minutes_5
        '
        Me.Minutes_5.Name = "Minutes_5"
        Me.Minutes_5.Size = New System.Drawing.Size(227, 22)
        Me.Minutes_5.Text = "5 minutes"
        '
        'Minutes_10
        '
        Me.Minutes_10.Name = "Minutes_10"
        Me.Minutes_10.Size = New System.Drawing.Size(227, 22)
        Me.Minutes_10.Text = "10 minutes"
        '
        'Minutes_20
        '
        Me.Minutes_20.Name = "Minutes_20"
        Me.Minutes_20.Size = New System.Drawing.Size(227, 22)
        Me.Minutes_20.Text = "20 minutes"
        '
        'Minutes_30
        '
        Me.Minutes_30.Name = "Minutes_30"
        Me.Minutes_30.Size = New System.Drawing.Size(227, 22)
        Me.Minutes_30.Text = "30 minutes"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(224, 6)
        '
        'CacherIconesDuBureauToolStripMenuItem
        '
        Me.CacherIconesDuBureauToolStripMenuItem.Name = "CacherIconesDuBureauToolStripMenuItem"
        Me.CacherIconesDuBureauToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.CacherIconesDuBureauToolStripMenuItem.Text = "Cacher Icones du bureau"
        '
        'MinimiserLesApplicationsToolStripMenuItem
        '
        Me.MinimiserLesApplicationsToolStripMenuItem.Name = "MinimiserLesApplicationsToolStripMenuItem"
        Me.MinimiserLesApplicationsToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.MinimiserLesApplicationsToolStripMenuItem.Text = "Minimiser les Applications"
        '
        'ViderLaCorbeilleToolStripMenuItem
        '
        Me.ViderLaCorbeilleToolStripMenuItem.Name = "ViderLaCorbeilleToolStripMenuItem"
        Me.ViderLaCorbeilleToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.ViderLaCorbeilleToolStripMenuItem.Text = "Vider la corbeille"
        '
        'VerrouillerLaSessionToolStripMenuItem
        '
        Me.VerrouillerLaSessionToolStripMenuItem.Name = "VerrouillerLaSessionToolStripMenuItem"
        Me.VerrouillerLaSessionToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.VerrouillerLaSessionToolStripMenuItem.Text = "Verrouiller la session"
        '
        'Monitor_Off_Auto
        '
        Me.Monitor_Off_Auto.Name = "Monitor_Off_Auto"
        Me.Monitor_Off_Auto.Size = New System.Drawing.Size(227, 22)
        Me.Monitor_Off_Auto.Text = "Eteindre l'écran"
        '
        'VeilleProlongéToolStripMenuItem
        '
        Me.VeilleProlongéToolStripMenuItem.Name = "VeilleProlongéToolStripMenuItem"
        Me.VeilleProlongéToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.VeilleProlongéToolStripMenuItem.Text = "Veille Prolongé"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(224, 6)
        '
        'Monitor_Off_Prog
        '
        Me.Monitor_Off_Prog.Name = "Monitor_Off_Prog"
        Me.Monitor_Off_Prog.Size = New System.Drawing.Size(227, 22)
        Me.Monitor_Off_Prog.Text = "Eteindre Ecran (hh:mm)"
        '
        'Power_Off_Prog
        '
        Me.Power_Off_Prog.Name = "Power_Off_Prog"
        Me.Power_Off_Prog.Size = New System.Drawing.Size(227, 22)
        Me.Power_Off_Prog.Text = "Eteindre Ordinateur (hh:mm)"
        '
        'ManuelToolStripMenuItem
        '
        Me.ManuelToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TopScreenToolStripMenuItem, Me.TopLeftToolStripMenuItem, Me.TopRightToolStripMenuItem, Me.BottomToolStripMenuItem, Me.BottomLeftToolStripMenuItem, Me.BottomRightToolStripMenuItem})
        Me.ManuelToolStripMenuItem.Name = "ManuelToolStripMenuItem"
        Me.ManuelToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.ManuelToolStripMenuItem.Text = "Manuel"
        '
        'TopScreenToolStripMenuItem
        '
        Me.TopScreenToolStripMenuItem.Name = "TopScreenToolStripMenuItem"
        Me.TopScreenToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.TopScreenToolStripMenuItem.Text = "Top"
        '
        'TopLeftToolStripMenuItem
        '
        Me.TopLeftToolStripMenuItem.Name = "TopLeftToolStripMenuItem"
        Me.TopLeftToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.TopLeftToolStripMenuItem.Text = "Top Left"
        '
        'TopRightToolStripMenuItem
        '
        Me.TopRightToolStripMenuItem.Name = "TopRightToolStripMenuItem"
        Me.TopRightToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.TopRightToolStripMenuItem.Text = "Top Right"
        '
        'BottomToolStripMenuItem
        '
        Me.BottomToolStripMenuItem.Name = "BottomToolStripMenuItem"
        Me.BottomToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.BottomToolStripMenuItem.Text = "Bottom"
        '
        'BottomLeftToolStripMenuItem
        '
        Me.BottomLeftToolStripMenuItem.Name = "BottomLeftToolStripMenuItem"
        Me.BottomLeftToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.BottomLeftToolStripMenuItem.Text = "Bottom Left"
        '
        'BottomRightToolStripMenuItem
        '
        Me.BottomRightToolStripMenuItem.Name = "BottomRightToolStripMenuItem"
        Me.BottomRightToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.BottomRightToolStripMenuItem.Text = "Bottom Right"
        '
        'AvertisementSonoreToolStripMenuItem
        '
        Me.AvertisementSonoreToolStripMenuItem.Name = "AvertisementSonoreToolStripMenuItem"
        Me.AvertisementSonoreToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.AvertisementSonoreToolStripMenuItem.Text = "Avertisement sonore"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(180, 6)
        '
        'LangueToolStripMenuItem
        '
        Me.LangueToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FrançaisToolStripMenuItem, Me.AnglaisToolStripMenuItem})
        Me.LangueToolStripMenuItem.Name = "LangueToolStripMenuItem"
        Me.LangueToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.LangueToolStripMenuItem.Text = "Langue"
        '
        'FrançaisToolStripMenuItem
        '
        Me.FrançaisToolStripMenuItem.Name = "FrançaisToolStripMenuItem"
        Me.FrançaisToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.FrançaisToolStripMenuItem.Text = "Français"
        '
        'AnglaisToolStripMenuItem
        '
        Me.AnglaisToolStripMenuItem.Name = "AnglaisToolStripMenuItem"
        Me.AnglaisToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.AnglaisToolStripMenuItem.Text = "Anglais"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.AboutToolStripMenuItem.Text = "A Propos ..."
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.ExitToolStripMenuItem.Text = "Quitter"
        '
        'Timer1
        '
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'Timer3
        '
        Me.Timer3.Interval = 250
        '
        'Timer4
        '
        Me.Timer4.Interval = 200
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(298, 75)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(11, 55)
        Me.Name = "Form1"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "ZapIcones"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ntInc As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents AutoManuelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Minutes_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Minutes_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Minutes_10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Minutes_20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Minutes_30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManuelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents CacherIconesDuBureauToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MinimiserLesApplicationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents VerrouillerLaSessionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LangueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FrançaisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnglaisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Monitor_Off_Auto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Monitor_Off_Prog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Minutes_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Minutes_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Minutes_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Power_Off_Prog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TopScreenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TopLeftToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TopRightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BottomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BottomLeftToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BottomRightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViderLaCorbeilleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VeilleProlongéToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AvertisementSonoreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
