''' <summary>
''' Reads and writes one XML file. A path such as "xml/Proc/I3" names elements from the root, and
''' index picks one among the nodes that match it. A path that matches no node throws.
''' </summary>
Public Class XMLFile

    Private Document As XmlDocument

    Public Sub OpenFile(ByVal fichier As String)
        Document = New XmlDocument
        Document.Load(fichier)
    End Sub

    Public Sub CreateRoot(ByVal nom As String)
        Document = New XmlDocument
        Document.AppendChild(Document.CreateElement(nom))
    End Sub

    Private Function Noeud(ByVal chemin As String, ByVal index As Integer) As XmlElement
        Dim element As XmlElement = Document.SelectNodes(chemin).Item(index)
        If element Is Nothing Then
            Throw New ArgumentException(chemin & " (" & index & ") n'existe pas")
        End If
        Return element
    End Function

    Public Function GetAttribute(ByVal chemin As String, ByVal nom As String, ByVal index As Integer) As String
        Return Noeud(chemin, index).GetAttribute(nom)
    End Function

    Public Sub CreateAttribute(ByVal chemin As String, ByVal nom As String, ByVal valeur As String, ByVal index As Integer)
        SetAttribute(chemin, nom, valeur, index)
    End Sub

    Public Sub SetAttribute(ByVal chemin As String, ByVal nom As String, ByVal valeur As String, ByVal index As Integer)
        Noeud(chemin, index).SetAttribute(nom, valeur)
    End Sub

    ''' <summary>
    ''' Adds the element under the node at chemin; valeur, when given, becomes its text.
    ''' </summary>
    Public Sub CreateElement(ByVal chemin As String, ByVal nom As String, ByVal valeur As String, ByVal index As Integer)
        Dim element As XmlElement = Document.CreateElement(nom)
        If valeur IsNot Nothing Then
            element.InnerText = valeur
        End If
        Noeud(chemin, index).AppendChild(element)
    End Sub

    Public Sub SaveFile(ByVal fichier As String)
        Document.Save(fichier)
    End Sub

    Public Sub CloseFile()
        Document = Nothing
    End Sub

End Class
