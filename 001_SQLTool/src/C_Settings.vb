' Keeps the list of known servers and the last one used in an XML file beside the executable. The
' constructor loads it at once. Load fills Servers and LastServer, falling back to localhost, and
' sorts the list, while Save rewrites the file in the layout Load reads back. Callers change the
' public fields and then call Save.
Imports System.Xml


Public Class C_Settings


    Private xmlFile As String = Application.StartupPath & "\SQLTool.settings.xml"
    Public Servers As New ArrayList
    Public LastServer As String

    Public Sub New()
        Load()
    End Sub

    Public Sub Load()
        ' Clear previous servers
        Servers = New ArrayList

        ' Load settings from XML
        Dim ds As DataSet
        Dim dt As DataTable
        Dim dr As DataRow
        Dim i As Integer

        Try
            ds = New DataSet
            ds.ReadXml(xmlFile)
            dt = ds.Tables(0)
            ' ReadXml turns the root's LastServer element into a column of the first table and the
            ' Servers element into the second table.
            LastServer = dt.Rows(0)("LastServer").ToString

            dt = ds.Tables(1)
            If dt.Rows.Count = 0 Then
                LastServer = "localhost"
                Servers.Add("localhost")
                ' Exit Try skips to the sort below, leaving one localhost entry.
                Exit Try
            End If

            dr = dt.Rows(0)
            ' Each Server_n element becomes its own column of the single Servers row, so names are
            ' read across the columns, leaving out the last one.
            For i = 0 To dt.Columns.Count - 2
                Servers.Add(dr(i).ToString)
            Next
        Catch ex As Exception
            ' A missing or malformed file, or a missing table, ends here with the same localhost
            ' default.
            LastServer = "localhost"
            Servers.Add("localhost")
        End Try

        Servers.Sort()
    End Sub

    Public Sub Save()
        Try
            ' The file is deleted first; if building or saving then fails, no file remains and the
            ' next Load falls back to localhost.
            System.IO.File.Delete(xmlFile)

            Dim doc As New XmlDocument()
            Dim xmlElm As XmlElement
            Dim xmlComment As XmlComment

            With doc
                xmlElm = .CreateElement("SQLToolbox")
                ' The empty document has no DocumentElement, so the root goes in first and the
                ' comment is then placed before it.
                doc.InsertAfter(xmlElm, doc.DocumentElement)
                xmlComment = .CreateComment("SQLToolbox settings")
                doc.InsertBefore(xmlComment, doc.DocumentElement)

                Dim ServerNode As XmlElement
                ServerNode = .CreateElement("LastServer")
                ServerNode.InnerText = LastServer
                xmlElm.AppendChild(ServerNode)

                Dim ServersNode As XmlElement
                Dim SNode As XmlElement
                ServersNode = .CreateElement("Servers")
                Dim i As Integer
                For i = 0 To Servers.Count - 1
                    ' Numbered names give one distinct element per server, the shape Load reads
                    ' back as columns; the numbers follow the sorted order.
                    SNode = .CreateElement("Server_" & i)
                    SNode.InnerText = Servers(i).ToString
                    ServersNode.AppendChild(SNode)
                Next
                xmlElm.AppendChild(ServersNode)


                .Save(xmlFile)
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Save Settings", MessageBoxButtons.OK _
                   , MessageBoxIcon.Exclamation)
        End Try
    End Sub

End Class
