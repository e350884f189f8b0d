' Stand-in for the web service MidetorNetService, which can't be had here. It answers the one
' SOAP call that Poltererfassung makes, Poltererfassung(dsService), from the DataSet XML files in
' its folder Daten, and keeps uploaded piles in Daten\UPLOAD.xml.
Imports System.IO
Imports System.Net
Imports System.Threading
Imports System.Xml
Imports System.Xml.Serialization

Public Class Server
    Private Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    ' The namespace that WebReference\MidetorNetService.vb names; a name only, no address is called.
    Private Const ServiceNs As String = "http://192.168.0.1/MidetorNetService/MidetorNetService"
    Private ReadOnly Listener As New HttpListener
    Private ReadOnly DataPath As String

    Public Sub New(ByVal Port As Integer, ByVal DataPath As String)
        Me.DataPath = DataPath
        Listener.Prefixes.Add("http://127.0.0.1:" & Port & "/")
    End Sub

    Public Sub Start()
        Listener.Start()
        Dim t As New Thread(AddressOf Listen)
        t.IsBackground = True
        t.Start()
    End Sub

    Public Sub [Stop]()
        Listener.Close()
    End Sub

    Private Sub Listen()
        Do
            Dim ctx As HttpListenerContext
            Try
                ctx = Listener.GetContext()
            Catch
                Exit Do
            End Try
            Try
                Dim dsIn As DataSet
                Using reader As XmlReader = XmlReader.Create(ctx.Request.InputStream)
                    reader.ReadToFollowing("dsService", ServiceNs)
                    dsIn = Serializer("dsService").Deserialize(reader)
                End Using
                Dim dsOut As DataSet = Poltererfassung(dsIn)
                ctx.Response.ContentType = "text/xml; charset=utf-8"
                Using writer As XmlWriter = XmlWriter.Create(ctx.Response.OutputStream)
                    writer.WriteStartElement("soap", "Envelope", SoapNs)
                    writer.WriteStartElement("Body", SoapNs)
                    writer.WriteStartElement("PoltererfassungResponse", ServiceNs)
                    Serializer("PoltererfassungResult").Serialize(writer, dsOut)
                    writer.WriteEndElement()
                    writer.WriteEndElement()
                    writer.WriteEndElement()
                End Using
            Catch ex As Exception
                Console.Error.WriteLine(ex.ToString)
                ctx.Response.StatusCode = 500
            End Try
            ctx.Response.Close()
        Loop
    End Sub

    Private Function Serializer(ByVal ElementName As String) As XmlSerializer
        Dim root As New XmlRootAttribute(ElementName)
        root.Namespace = ServiceNs
        Return New XmlSerializer(GetType(DataSet), root)
    End Function

    ''' <summary>
    ''' EINSTELLUNGEN row 0 carries the user, the password and the action: TABELLE answers every
    ''' table of the data files, UPLOAD keeps the OUT rows that arrive.
    ''' </summary>
    Public Function Poltererfassung(ByVal dsService As DataSet) As DataSet
        Dim dsBack As New DataSet("MidetorNetService")
        Dim dtErr As DataTable = dsBack.Tables.Add("ERRORS")
        dtErr.Columns.Add("ID")
        dtErr.Columns.Add("LONG")
        Dim settings As DataRow = dsService.Tables("EINSTELLUNGEN").Rows(0)
        Dim known As Boolean = False
        For Each user As DataRow In ReadData("BENUTZER.xml").Tables(0).Rows
            If user("BENUTZERNAME").ToString = settings("BENUTZERNAME").ToString And user("PASSWORT").ToString = settings("PASSWORT").ToString Then known = True
        Next
        If Not known Then
            dtErr.Rows.Add("1", "Benutzername oder Passwort falsch")
            Return dsBack
        End If
        Select Case settings("ACTION").ToString
            Case "TABELLE"
                For Each f As String In Directory.GetFiles(DataPath, "*.xml")
                    Select Case Path.GetFileName(f)
                        Case "BENUTZER.xml", "UPLOAD.xml"
                        Case Else
                            For Each dt As DataTable In ReadData(Path.GetFileName(f)).Tables
                                dsBack.Tables.Add(dt.Copy)
                            Next
                    End Select
                Next
            Case "UPLOAD"
                Dim dsKept As DataSet = ReadData("UPLOAD.xml")
                dsKept.Merge(dsService.Tables("OUT"), False, MissingSchemaAction.Add)
                dsKept.WriteXml(Path.Combine(DataPath, "UPLOAD.xml"), XmlWriteMode.WriteSchema)
                dsBack.Tables.Add(dsService.Tables("OUT").Clone)
            Case Else
                dtErr.Rows.Add("2", "Unbekannte Aktion " & settings("ACTION").ToString)
                Return dsBack
        End Select
        dtErr.Rows.Add("0", "")
        Return dsBack
    End Function

    Private Function ReadData(ByVal FileName As String) As DataSet
        Dim ds As New DataSet
        If File.Exists(Path.Combine(DataPath, FileName)) Then ds.ReadXml(Path.Combine(DataPath, FileName), XmlReadMode.ReadSchema)
        Return ds
    End Function
End Class
