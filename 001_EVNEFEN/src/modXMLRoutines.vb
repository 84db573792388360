' Loads and saves the company settings file, named from the command line plus ".xml", into the
' shared Vars.gblXMLDB object. The reader tries the current format first. If the file is missing,
' it is first written out from the in-memory settings. If the file cannot be parsed, the legacy
' format reader converts it and rewrites it in the current format. Reading can also correct the
' database path and save the file again. Any path that ends in failure opens the database-location
' form.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Module modXMLRoutines
    Function ReadCompanyXMLFile() As Boolean

        Dim mySerializer As XmlSerializer
        Dim xmlReader As StreamReader = Nothing

        Try
            mySerializer = New XmlSerializer(GetType(XMLDBNEW))
            Try
                ' A failure to open the file, such as when it does not exist, is handled below by
                ' writing the current in-memory settings to disk and then opening that file.
                xmlReader = New StreamReader(gblXMLFileName & ".xml")
                ReadCompanyXMLFile = True
            Catch ex As Exception
                Dim mySerializerWrite As XmlSerializer
                Dim myWriter As StreamWriter
                mySerializerWrite = New XmlSerializer(GetType(XMLDBNEW))
                myWriter = New StreamWriter(gblXMLFileName & ".xml")
                mySerializerWrite.Serialize(myWriter, Vars.gblXMLDB)
                myWriter.Close()
                xmlReader = New StreamReader(gblXMLFileName & ".xml")
                ReadCompanyXMLFile = True
            End Try
            Dim xmlDB As XMLDBNEW = mySerializer.Deserialize(xmlReader)
            ' The service URL is always replaced after loading, so whatever value the file holds
            ' is ignored.
            xmlDB.FaCSIA_URL = "https://ccms.dss.gov.au/SPInterface/provider.interface"
            xmlReader.Close()
            xmlReader = Nothing
            Vars.gblXMLDB = xmlDB
            Try
                If Vars.gblXMLDB.DatabaseType = "ACCDB" Then
                    If Not System.IO.File.Exists(Vars.gblXMLDB.DatabaseLocation) Then
                        If LCase(Trim(Vars.gblXMLDB.DatabaseLocation)).EndsWith(".accdb") Then
                            ' When the stored .accdb path does not exist, the lower-cased path
                            ' with its last 6 characters (".accdb") removed and ".ACCDB" appended
                            ' is tried. For example, "C:\Data\Kids.accdb" is tried as
                            ' "c:\data\kids.ACCDB". If that file exists, it becomes the stored
                            ' location and the settings are saved.
                            If System.IO.File.Exists(LCase(Trim(Vars.gblXMLDB.DatabaseLocation)).Substring(0, Len(Trim(Vars.gblXMLDB.DatabaseLocation)) - 6) & ".ACCDB") Then
                                Vars.gblXMLDB.DatabaseLocation = LCase(Trim(Vars.gblXMLDB.DatabaseLocation)).Substring(0, Len(Trim(Vars.gblXMLDB.DatabaseLocation)) - 6) & ".ACCDB"
                                WriteCompanyXMLFile()
                            End If
                        End If
                    End If

                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            Return True
        Catch ex As Exception
            ' Any deserialize failure is treated as an older file format. Both this path and the
            ' success path return True.
            If xmlReader IsNot Nothing Then
                xmlReader.Close()
            End If
            ReadCompanyXMLFile = ReadCompanyXMLFileOld()
            Dim db As New frmDatabaseLocation
            db.ShowDialog()
            Return True
        End Try

    End Function
    Function ReadCompanyXMLFileOld() As Boolean
        Dim mySerializer As XmlSerializer
        Dim xmlReader As StreamReader = Nothing
        Try
            mySerializer = New XmlSerializer(GetType(XMLDB))
            xmlReader = New StreamReader(gblXMLFileName & ".xml")
            Dim gblXMLDB As XMLDB = mySerializer.Deserialize(xmlReader)
            gblConnectionString = gblXMLDB.MainConnectionString
            gblFaCSIA_URL = gblXMLDB.FaCSIA_URL
            gblSourceSystemCodeType = gblXMLDB.SourceSystemCodeType
            Vars.gblXMLDB = New XMLDBNEW
            ' The database location is the text after "Data Source=" (12 characters) through to
            ' the end of the string. For example, "...;Data Source=C:\x.accdb" gives "C:\x.accdb".
            ' A match at position 0 is not taken.
            If gblConnectionString.IndexOf("Data Source=") > 0 Then
                Dim datasource As String = gblConnectionString.Substring(gblConnectionString.IndexOf("Data Source=") + 12)
                Vars.gblXMLDB.DatabaseLocation = datasource
            End If
            Vars.gblXMLDB.DatabaseType = "ACCDB"
            Vars.gblXMLDB.EziPayments_URL = gblXMLDB.EziPayments_URL
            Vars.gblXMLDB.FaCSIA_URL = gblXMLDB.FaCSIA_URL
            Vars.gblXMLDB.SourceSystemCodeType = gblXMLDB.SourceSystemCodeType
            Vars.gblXMLDB.UpdateDate = Now

            xmlReader.Close()
            ReadCompanyXMLFileOld = True
            ' Saves the converted settings in the new format, so the next read succeeds on the
            ' first attempt.
            WriteCompanyXMLFile()
        Catch ex As Exception
            If xmlReader IsNot Nothing Then
                xmlReader.Close()
            End If
            ReadCompanyXMLFileOld = False
            Dim db As New frmDatabaseLocation
            db.ShowDialog()
            ' Returns True even after failure, once the user has been through the
            ' database-location form.
            ReadCompanyXMLFileOld = True
        End Try

    End Function

    Function WriteCompanyXMLFileOld() As Boolean

        Try
            Dim xmlXMlDB As New XMLDB
            xmlXMlDB.MainConnectionString = gblConnectionString
            xmlXMlDB.FaCSIA_URL = gblFaCSIA_URL
            xmlXMlDB.UpdatedBy = Environment.UserName
            xmlXMlDB.UpdateDate = Now
            xmlXMlDB.SourceSystemCodeType = gblSourceSystemCodeType
            Dim mySerializer As XmlSerializer
            Dim myWriter As StreamWriter
            mySerializer = New XmlSerializer(GetType(XMLDB))
            myWriter = New StreamWriter(gblXMLFileName & ".xml")
            mySerializer.Serialize(myWriter, xmlXMlDB)
            myWriter.Close()
            ' Reports whatever the current-format reader returns for the file just written.
            WriteCompanyXMLFileOld = ReadCompanyXMLFile()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error Writting File")
            WriteCompanyXMLFileOld = False
        End Try
    End Function
    Function WriteCompanyXMLFile() As Boolean

        Try
            Dim mySerializer As XmlSerializer
            Dim myWriter As StreamWriter
            mySerializer = New XmlSerializer(GetType(XMLDBNEW))
            myWriter = New StreamWriter(gblXMLFileName & ".xml")
            mySerializer.Serialize(myWriter, Vars.gblXMLDB)
            myWriter.Close()
            WriteCompanyXMLFile = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error Writting File")
            WriteCompanyXMLFile = False
        End Try
    End Function
    Function FindXMLFileName() As String

        FindXMLFileName = "Default Company"
        Try
            ' The argument array includes the program path, so a length of 2 means exactly one
            ' user argument, which is used as the file name. More arguments show a warning and
            ' keep "Default Company".
            Select Case Environment.GetCommandLineArgs.Length
                Case 1
                    FindXMLFileName = "Default Company"
                Case 2
                    FindXMLFileName = Environment.GetCommandLineArgs(1)
                Case Else
                    MsgBox("Your Command Line Parameters Contains Invalid Charactors.", MsgBoxStyle.OkOnly, "Check Icon Command Line")
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function
End Module
