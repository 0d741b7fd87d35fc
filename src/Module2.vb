''' <summary>
''' Keeps the list of process names that block the automatic actions, stored in the XML file named
''' by My.Settings.FichierCONF. Under xml/Proc, an nb attribute counts the entries I1, I2, and so
''' on, each holding a Nom attribute. Charger_Proc opens the file into the shared xFile_Proc and
''' sets Nb_Proc. The other routines then read or write one entry through Select_Proc or NEW_Proc
''' and save the whole file each time.
''' </summary>
Module Module2

    ''' <summary>
    ''' Scratch record filled by Lecture_proc and read back by callers. MAJ_Proc writes its Nom, so
    ''' callers set Nom before calling it.
    ''' </summary>
    Public Select_Proc As Proc
    Public NEW_Proc As Proc
    ''' <summary>
    ''' Mirrors the nb attribute; entries are numbered 1 to Nb_Proc.
    ''' </summary>
    Public Nb_Proc As Integer = 0
    Public xFile_Proc As New XMLFile

    Public Sub Charger_Proc()
        Try
            xFile_Proc.OpenFile(My.Settings.FichierCONF)
            Nb_Proc = CInt(xFile_Proc.GetAttribute("xml/Proc", "nb", 0))
        Catch ex As Exception
            If Mode_Debug Then
                MsgBox(ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Builds an empty file with nb set to 0 through a local XMLFile. xFile_Proc is not refreshed,
    ''' so Charger_Proc has to run afterwards.
    ''' </summary>
    Public Sub Nouveau_Fichier_Proc()
        Try
            Dim xFile As New XMLFile
            Nb_Proc = 0
            xFile.CreateRoot("xml")
            xFile.CreateAttribute("xml", "fr", "ZapIcones", 0)
            xFile.CreateElement("xml", "Proc", Nothing, 0)
            xFile.CreateAttribute("xml/Proc", "nb", CStr(Nb_Proc), 0)
            xFile.SaveFile(My.Settings.FichierCONF)
            xFile.CloseFile()
        Catch ex As Exception
            If Mode_Debug Then
                MsgBox(ex.Message)
            End If
        End Try
    End Sub

    Public Sub Ajouter_Proc()
        Try
            ' Appends after the last slot: with nb at 3 the new entry is I4 and nb becomes 4.
            ' Deleted slots are never reused.
            Nb_Proc = Nb_Proc + 1
            xFile_Proc.SetAttribute("xml/Proc", "nb", CStr(Nb_Proc), 0)
            Dim element As String = "I" & CStr(Nb_Proc)
            NEW_Proc.Index = Nb_Proc
            xFile_Proc.CreateElement("xml/Proc", element, Nothing, 0)
            xFile_Proc.CreateAttribute("xml/Proc/" & element, "Nom", NEW_Proc.Nom, 0)
            xFile_Proc.SaveFile(My.Settings.FichierCONF)
        Catch ex As Exception
            If Mode_Debug Then
                MsgBox(ex.Message)
            End If
        End Try
    End Sub

    Public Sub Effacer_Proc(ByVal index As Integer)
        Try
            Dim element As String = "I" & CStr(index)
            ' Blanks the name instead of removing I<index>, so nb and the other indices stay put;
            ' the Module1 scans skip blank names.
            xFile_Proc.SetAttribute("xml/Proc/" & element, "Nom", "", 0)
            xFile_Proc.SaveFile(My.Settings.FichierCONF)
        Catch ex As Exception
            If Mode_Debug Then
                MsgBox(ex.Message)
            End If
        End Try
    End Sub

    Public Sub MAJ_Proc(ByVal index As Integer)
        Try
            Dim element As String = "I" & CStr(index)
            Select_Proc.Index = index
            xFile_Proc.SetAttribute("xml/Proc/" & element, "Nom", Select_Proc.Nom, 0)
            xFile_Proc.SaveFile(My.Settings.FichierCONF)
        Catch ex As Exception
            If Mode_Debug Then
                MsgBox(ex.Message)
            End If
        End Try
    End Sub

    Public Sub Lecture_proc(ByVal index As Integer)
        Try
            Dim element As String = "I" & CStr(index)
            Select_Proc.Index = index
            Select_Proc.Nom = xFile_Proc.GetAttribute("xml/Proc/" & element, "Nom", 0)
        Catch ex As Exception
            If Mode_Debug Then
                MsgBox(ex.Message)
            End If
        End Try
    End Sub

    Public Structure Proc
        Public Index As Integer
        Public Nom As String
    End Structure

End Module
