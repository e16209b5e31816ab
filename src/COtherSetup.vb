' Stores a single skin setting as XML in a file beside the application. ReadSetup loads that file
' into this instance and SaveSetup writes this instance back out. Both use the shared _filepath,
' so changing that field moves both. Any failure while reading leaves the skin as an empty string
' instead of raising an error.
Imports System.IO
Imports System.Xml.Serialization
<Serializable()> _
Public Class COtherSetup
    Public Shared _filepath As String = AppDomain.CurrentDomain.BaseDirectory & "\csinfo.dat"

    Public Sub New()

    End Sub

    Private _skin As String = ""

    Public Property P_skin() As String
        Get
            Return Me._skin
        End Get
        Set(ByVal value As String)
            Me._skin = value
        End Set
    End Property

    Public Sub ReadSetup()
        Dim tmpfile As COtherSetup
        Try
            If File.Exists(COtherSetup._filepath) Then
                Dim formatter As New XmlSerializer(GetType(COtherSetup))
                Using myfs As New FileStream(COtherSetup._filepath, FileMode.Open, FileAccess.Read)

                    tmpfile = CType(formatter.Deserialize(myfs), COtherSetup)
                    myfs.Close()
                End Using
                ' The file is deleted once it has been read. A second ReadSetup with no SaveSetup
                ' in between finds no file and sets an empty skin.
                File.Delete(COtherSetup._filepath)
            Else
                tmpfile = New COtherSetup
            End If
        Catch ex As Exception

            tmpfile = New COtherSetup
        End Try
        Me._skin = tmpfile.P_skin
    End Sub

    Public Function SaveSetup() As Boolean

        Try
            Dim form As New XmlSerializer(GetType(COtherSetup))
            Dim myfs As New FileStream(COtherSetup._filepath, FileMode.Create, FileAccess.Write, FileShare.Write)

            form.Serialize(myfs, Me)
            myfs.Close()
            Return True
        Catch ex As Exception
            ' SaveSetup never returns False: every failure is rethrown with a prefixed message.
            Throw New Exception("保存设置出错：" & ex.Message)
        End Try

    End Function

End Class
