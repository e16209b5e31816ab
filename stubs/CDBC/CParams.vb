' Stand-in for CDBC.CParams (maker's update client): the program's identity for the updater.
Imports System.IO
Imports System.Xml

''' <summary>What the updater needs to know about the program. Save writes it to CDBC.xml
''' next to the program.</summary>
Public Class CParams
    Public Property P_softexe As String = ""
    Public Property P_softno As String = ""
    Public Property P_softname As String = ""
    Public Property P_softver As String = ""
    ''' <summary>The local database connection string.</summary>
    Public Property P_connstr As String = ""

    Private Shared ReadOnly Property FilePath As String
        Get
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CDBC.xml")
        End Get
    End Property

    Public Sub Save()
        Dim st As New XmlWriterSettings With {.Indent = True}
        Using w As XmlWriter = XmlWriter.Create(FilePath, st)
            w.WriteStartElement("CParams")
            w.WriteElementString("P_softexe", P_softexe)
            w.WriteElementString("P_softno", P_softno)
            w.WriteElementString("P_softname", P_softname)
            w.WriteElementString("P_softver", P_softver)
            w.WriteElementString("P_connstr", P_connstr)
            w.WriteEndElement()
        End Using
    End Sub
End Class
