' Loads and saves a TV channel as XML through XmlSerialiser. The XmlInclude lets a CanalClassement
' be written and read back through the abstract Canal type.
Namespace AffichageTV

    <Xml.Serialization.XmlInclude(GetType(CanalClassement))>
    Public MustInherit Class Canal

        Public Shared Function LireConfiguration(Fichier As String) As Canal
            Return CType(XmlSerialiser.Lire(Fichier, GetType(Canal)), Canal)
        End Function

        Public Shared Sub EcrireConfiguration(Fichier As String, MonCanalTV As Canal)
            XmlSerialiser.Ecrire(Fichier, MonCanalTV)
        End Sub

    End Class

End Namespace
