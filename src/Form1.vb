' Copies partner and relationship records from .PRT script files into the XData.ext Jet database,
' after first upserting partner rows into as many as four module databases named by locdb files
' beside the executable. CmdPatch_Click checks the form and points the shared conn at the chosen
' folder's XData.ext. It then calls addPartnerPIB, addPartnerPEB, addPartnerManifest and
' addPartnerBC23 in that order, and last LoadFolder. LoadFolder passes each script to bacaFile,
' which sends the first data line to ExePartner and each later one to ExeRel, all through the
' shared conn that openConn opens on demand and the click handler closes at the end. The errPath
' field carries a folder or partner failure back to the click handler, which then withholds the
' success message.
Imports System.Data.OleDb
Imports System.IO

Public Class Form1
    ''' <summary>
    ''' Set True by CmdPatch_Click, by ExePartner on a failed partner line and by each addPartner
    ''' routine when its module database is missing; only CmdPatch_Click reads it, to decide on the
    ''' success message.
    ''' </summary>
    Dim errPath As Boolean = False
    ''' <summary>
    ''' Shared by Execute, the one-argument ExecuteQuery and openConn. This first instance has no
    ''' connection string; CmdPatch_Click replaces it before any of those run.
    ''' </summary>
    Public conn As New OleDbConnection

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a '...' literal in the concatenated
    ''' SQL, e.g. O'Neil becomes O''Neil and the statement stays well formed.
    ''' </summary>
    Private Function SqlStr(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Lines starting with * and blank lines are skipped and not counted. The first counted line
    ''' goes to ExePartner and every later one to ExeRel, e.g. "* head", "", "P,...", "R,..." sends
    ''' the third line to ExePartner and the fourth to ExeRel.
    ''' </summary>
    Public Sub bacaFile(ByVal path As String)
        Try
            Dim line As String
            Dim iLine As Int32 = 0
            Dim reader As New StreamReader(path)
            Do While reader.Peek >= 0
                line = reader.ReadLine()
                ' Only the very first character is tested, so a line such as "  *note" has a
                ' leading space and counts as data.
                If Not Strings.Left(line, 1) = "*" And Not line.Trim = "" Then
                    iLine = iLine + 1
                    ' iLine reaches 1 only on the first data line, so a file has exactly one
                    ' partner line and any number of relationship lines.
                    If iLine <= 1 Then
                        ExePartner(line)
                    Else
                        ExeRel(line)
                    End If
                End If
            Loop
            reader.Close()
        Catch ex As Exception
            MsgBox("Error Baca File ->" & path & vbNewLine & ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reads every .PRT in Script, moves each into Backup, then moves every .PRT in Backup back
    ''' into Script. Because bacaFile handles its own errors, a file is moved and counted even when
    ''' its lines failed.
    ''' </summary>
    Public Sub LoadFolder()
        Try
            ' i counts the files read. As a Byte it overflows on a 256th file, and that exception
            ' ends the method through the generic catch.
            Dim i As Byte = 0
            Dim filePath As String
            Dim parent As String = Application.StartupPath & "\Script\"
            Dim parentBack As String = Application.StartupPath & "\Backup\"
            ' Dir is called afresh with the pattern on each pass rather than continued with Dir().
            ' This works only because each processed file is moved out of Script, so the next call
            ' finds the next remaining file and returns "" once the folder is empty.
            Dim fl As String = Dir(parent & "*.PRT")
            Do Until fl = ""
                i = i + 1
                filePath = parent & fl
                bacaFile(filePath)
                ' File.Move throws when the target exists, so an older copy with the same name is
                ' deleted first. The Backup folder must already exist, or the first Move throws
                ' and the catch ends the run.
                If System.IO.File.Exists(parentBack & fl) Then System.IO.File.Delete(parentBack & fl)
                System.IO.File.Move(filePath, parentBack & fl)
                fl = Dir(parent & "*.PRT")
            Loop

            ' Restores the scripts to Script, so the same files are read again on the next run.
            ' Any .PRT that was already in Backup before this run is moved into Script too.
            fl = Dir(parentBack & "*.PRT")
            Do Until fl = ""
                filePath = parentBack & fl
                If System.IO.File.Exists(parent & fl) Then System.IO.File.Delete(parent & fl)
                System.IO.File.Move(filePath, parent & fl)
                fl = Dir(parentBack & "*.PRT")
            Loop
            ' i = 0 means Script held no .PRT file.
            If i = 0 Then
                MsgBox("Tidak ada file script yang dibaca")
            End If
        Catch ex As Exception
            ' The exception text is not shown, so an overflow, a missing folder and a failed move
            ' all give this same message.
            MsgBox("Error When Proses Folder Script")
        End Try
    End Sub
    ''' <summary>
    ''' A row already present with the same edinumber and localname is treated as success and left
    ''' unchanged, so running the same script again adds no duplicate partner.
    ''' </summary>
    Public Sub ExePartner(ByVal str As String)
        Try
            ' Field order: edinumber, localname, network, ediname, snrf, cername, usecert. All
            ' seven are read before the X2/eXtreme check, so eXtreme lines also need seven fields.
            ' A shorter line raises an exception that ends this method with the message below.
            Dim strarr() As String = Split(str, ",")
            Dim edinumber As String = strarr(0)
            Dim localname As String = strarr(1)
            Dim network As String = strarr(2)
            Dim ediname As String = strarr(3)
            Dim snrf As String = strarr(4)
            ' email and mobilephone are always written as empty strings; the script line has no
            ' fields for them.
            Dim email As String = ""
            Dim phone As String = ""
            Dim cername As String = strarr(5)
            Dim usecert As String = strarr(6)

            Dim ret As Boolean


            ' Only a trimmed text of exactly "X2" takes the branch that also writes usecert and
            ' cername. Any other combo text, typed or chosen, uses the shorter column list.
            If ComboBox1.Text.Trim = "X2" Then
                ' ExecuteQuery also returns False when the SELECT itself fails, so a failed check
                ' leads straight to an insert attempt.
                If Not Me.ExecuteQuery("SELECT * FROM XPartner WHERE edinumber = '" & SqlStr(edinumber) & "' and  localname = '" & SqlStr(localname) & "'") Then
                    ' Values follow the column list rather than the script's field order, e.g.
                    ' snrf (field 4) goes before ediname (field 3).
                    ret = Me.Execute("INSERT INTO XPartner (edinumber, localname, network, snrf, ediname, email, mobilephone,usecert,cername) VALUES ('" &
                                       SqlStr(edinumber) & "','" & SqlStr(localname) & "','" & SqlStr(network) & "','" &
                                       SqlStr(snrf) & "','" & SqlStr(ediname) & "','" & SqlStr(email) & "','" &
                                       SqlStr(phone) & "','" & SqlStr(usecert) & "','" & SqlStr(cername) & "')")
                Else
                    ret = True
                End If
            Else
                If Not Me.ExecuteQuery("SELECT * FROM XPartner WHERE edinumber = '" & SqlStr(edinumber) & "' and  localname = '" & SqlStr(localname) & "'") Then
                    ret = Me.Execute(" INSERT INTO XPartner (edinumber, localname, network, snrf, ediname, email, mobilephone)  VALUES ('" &
                                  SqlStr(edinumber) & "','" & SqlStr(localname) & "','" & SqlStr(network) & "','" &
                                  SqlStr(snrf) & "','" & SqlStr(ediname) & "','" & SqlStr(email) & "','" &
                                  SqlStr(phone) & "')")
                Else
                    ret = True
                End If
            End If



            ' A failed insert produces two messages: Execute's error, then this one.
            If Not ret Then
                MsgBox("Pastikan Enabler yang anda gunakan benar  " & ComboBox1.Text & " dan susunan data pada file .prt juga benar")
                errPath = True
            End If
        Catch ex As Exception
            MsgBox("Pastikan Enabler yang anda gunakan benar  " & ComboBox1.Text & " dan susunan data pada file .prt juga benar")
            errPath = True
        End Try

    End Sub

    ''' <summary>
    ''' Expects five fields: edinumber, aprf, doc_name, direction, status. A shorter line throws,
    ''' and the catch shows the raw line. Execute's result is not checked, so a failed relationship
    ''' insert shows Execute's message but does not set errPath.
    ''' </summary>
    Public Sub ExeRel(ByVal str As String)
        Try
            Dim strarr() As String = Split(str, ",")
            Dim edinumber As String = strarr(0)
            Dim aprf As String = strarr(1)
            Dim doc_name As String = strarr(2)
            Dim direction As String = strarr(3)
            Dim status As String = strarr(4)
            Dim ret As Boolean

            ' Existence is keyed on four fields without status, so the status of an existing row
            ' is never updated.
            If Not Me.ExecuteQuery("SELECT * FROM XRelationship WHERE edinumber = '" & SqlStr(edinumber) & "' and aprf = '" & SqlStr(aprf) & "' and doc_name = '" & SqlStr(doc_name) & "' and direction  = '" & SqlStr(direction) & "' ") Then
                Me.Execute("INSERT INTO XRelationship (edinumber, aprf,doc_name, direction, status) VALUES ('" &
                                    SqlStr(edinumber) & "','" & SqlStr(aprf) & "','" & SqlStr(doc_name) & "','" &
                                    SqlStr(direction) & "','" & SqlStr(status) & "')")
            End If

            ' This runs after every relationship line, whatever it held. When the first hard-coded
            ' edinumber has a BC23 relationship, it ensures the second hard-coded edinumber has
            ' its two relationship rows and a partner row.
            ret = ExecuteQuery("SELECT * FROM XRelationship WHERE edinumber = 'CUS021090267' and aprf = 'BC23'")
            If ret Then
                ' Only the BC23 row of the second edinumber is checked. If it exists, the RSBC23
                ' row is not added even when it is absent; if it is absent, both rows are inserted
                ' together.
                ret = ExecuteQuery("SELECT * FROM XRelationship WHERE edinumber = 'CUS021110263' and aprf = 'BC23'")
                If Not ret Then
                    Execute("INSERT INTO XRelationship (edinumber, aprf,doc_name, direction, status) VALUES ('CUS021110263','BC23','Dokumen BC23','S','Pending')")
                    Execute("INSERT INTO XRelationship (edinumber, aprf,doc_name, direction, status) VALUES ('CUS021110263','RSBC23','Dokumen Respon BC23','R','Pending')")
                End If

                ' Uses the same X2 versus eXtreme column choice as ExePartner.
                If ComboBox1.Text.Trim = "X2" Then
                    ' Matches on edinumber alone, unlike ExePartner, which also matches localname.
                    ret = ExecuteQuery("SELECT * FROM XPartner WHERE edinumber = 'CUS021110263'")
                    If Not ret Then
                        Execute("INSERT INTO XPartner (edinumber, localname, network, snrf, ediname, email, mobilephone,usecert,cername) VALUES ('CUS021110263','MARUNDA','Leased Line','mr1','CUS021110263','-','-','1','FENREVO')")
                    End If
                Else
                    ret = ExecuteQuery("SELECT * FROM XPartner WHERE edinumber = 'CUS021110263'")
                    If Not ret Then
                        Execute("INSERT INTO XPartner (edinumber, localname, network, snrf, ediname, email, mobilephone) VALUES ('CUS021110263','MARUNDA','Leased Line','mr1','CUS021110263','-','-')")
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(str)
        End Try

    End Sub
    ''' <summary>
    ''' Returns True when the statement ran and False on any exception, after showing the stack
    ''' trace. The shared conn stays open so later calls reuse it.
    ''' </summary>
    Public Function Execute(ByVal sql As String) As Boolean
        '-> Untuk melakukan query Insert dan Update
        Dim ret As Boolean
        Try
            ' openConn reports its own error and does not rethrow; if opening failed,
            ' ExecuteNonQuery then throws and this method returns False.
            openConn()
            Dim cmd As OleDbCommand = New OleDbCommand(sql, conn)
            cmd.ExecuteNonQuery()
            cmd.Dispose()
            ret = True
        Catch ex As System.Exception
            MsgBox("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
            ret = False
        End Try
        Return ret

    End Function

    ''' <summary>
    ''' Returns True when the SELECT yields at least one row; no values are read. A failed query
    ''' also returns False, so callers cannot tell an error from a missing row.
    ''' </summary>
    Public Function ExecuteQuery(ByVal sql As String) As Boolean
        '-> Untuk melakukan select query
        Dim ret As Boolean = False
        Try
            openConn()
            Dim cmd As OleDbCommand = New OleDbCommand(sql, conn)
            Dim dtr As OleDbDataReader = cmd.ExecuteReader


            If dtr.HasRows Then
                ret = True
            End If

            ' dtr cannot be Nothing here, since ExecuteReader either returned a reader or threw.
            If Not dtr Is Nothing Then
                dtr.Close()
            End If

            Return ret
        Catch ex As System.Exception
            MsgBox("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same as above but on a module connection. The caller must already have opened con, because
    ''' openConn is not called here.
    ''' </summary>
    Public Function ExecuteQuery(ByVal sql As String, ByVal con As OleDbConnection) As Boolean
        '-> Untuk melakukan select query
        Dim ret As Boolean = False
        Try
            Dim cmd As OleDbCommand = New OleDbCommand(sql, con)
            ' Has the same True/False meaning as the other overload. A failure returns False, so
            ' the addPartner callers take their INSERT branch.
            Dim dtr As OleDbDataReader = cmd.ExecuteReader

            If dtr.HasRows Then
                ret = True
            End If

            If Not dtr Is Nothing Then
                dtr.Close()
            End If

            Return ret
        Catch ex As System.Exception
            MsgBox("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens conn only when it is Closed, so the many calls during one run share a single open
    ''' connection until CmdPatch_Click closes it.
    ''' </summary>
    Public Sub openConn()
        '-> Untuk koneksi ke database
        Try
            If conn.State = ConnectionState.Closed Then conn.Open()
        Catch ex As System.Exception
            MsgBox("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Shifts each character of the string by n - A - 10, where n is the trimmed length and A the
    ''' 1-based position. For example, "ABC" (n = 3) shifts by -8, -9 and -10, giving codes 57, 57
    ''' and 57, i.e. "999".
    ''' </summary>
    Function Acak(ByVal strAcak As String)
        Dim A, lenkode As Integer
        Acak = ""
        For A = 1 To Len(Trim(strAcak))
            lenkode = Len(Trim(strAcak)) - A - 10
            Acak = Acak & Chr(Asc(Mid(strAcak, A, 1)) + lenkode)
        Next A
    End Function

    ''' <summary>
    ''' In locdbpib the first data line is the PIB module folder, and each later line is KdKpbc,
    ''' local name, EDI number, description. Partners are upserted by (KdKpbc, NomorEdi), and a
    ''' TBLKPBC row is added when the code is new.
    ''' </summary>
    Sub addPartnerPIB()
        If Not IO.File.Exists(Application.StartupPath + "\locdbpib") Then
            ' With no locdbpib nothing happens and errPath is untouched; checkFileLoc has then
            ' also left the PIB controls disabled.
            Return
        End If
        Dim connLoc As New OleDbConnection
        Dim reader As StreamReader = Nothing
        Try
            Dim iLine As Int32 = 0
            Dim cmd As OleDbCommand
            Dim line As String
            reader = New StreamReader(Application.StartupPath + "\locdbpib")

            Do While reader.Peek >= 0
                line = reader.ReadLine()
                If Not Strings.Left(line, 1) = "*" And Not line.Trim = "" Then
                    iLine = iLine + 1
                    If iLine <= 1 Then
                        ' The check uses the folder in textPIB, but the database actually opened
                        ' at the next step is the one under the path on the file's first data
                        ' line.
                        If Not My.Computer.FileSystem.FileExists(textPIB.Text + "\dbPIB.mdb") Then
                            MsgBox("Anda Belum  Melakukan Setting Lokasi Folder PIB, Mohon Ikuti Petunjuk")
                            errPath = True
                            ' The Finally still closes the reader. connLoc has not been opened
                            ' yet, so the close after the Try is not needed on this path.
                            Return
                        End If


                        connLoc = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & line.Trim & "\dbPIB.mdb;Jet OLEDB:Database Password=MODULE_DB_PASSWORD")
                        If connLoc.State = ConnectionState.Closed Then connLoc.Open()
                    Else
                        ' Needs at least four fields. A shorter line throws, and the catch ends
                        ' the whole loop, so the remaining lines of the file are skipped.
                        Dim strArr() As String = Split(line, ",")
                        ' An existing partner keeps its key and gets a new local name and
                        ' description; otherwise a row is inserted.
                        If ExecuteQuery("SELECT * FROM TBLPARTNER WHERE KdKpbc = '" & SqlStr(strArr(0).Trim) & "' and NomorEdi = '" & SqlStr(strArr(2).Trim) & "'", connLoc) Then
                            cmd = New OleDbCommand("UPDATE TBLPARTNER set NamaLokal = '" & SqlStr(strArr(1).Trim) & "',Keterangan = '" & SqlStr(strArr(3).Trim) & "' WHERE KdKpbc = '" & SqlStr(strArr(0).Trim) & "' and NomorEdi = '" & SqlStr(strArr(2).Trim) & "'", connLoc)
                            cmd.ExecuteNonQuery()
                        Else
                            cmd = New OleDbCommand("INSERT INTO TBLPARTNER(KdKpbc,NamaLokal,NomorEdi,Keterangan)VALUES ('" & SqlStr(strArr(0).Trim) & "','" & SqlStr(strArr(1).Trim) & "','" & SqlStr(strArr(2).Trim) & "','" & SqlStr(strArr(3).Trim) & "')", connLoc)
                            cmd.ExecuteNonQuery()
                        End If

                        If Not ExecuteQuery("select * from TBLKPBC where KDKPBC = '" & SqlStr(strArr(0).Trim) & "'", connLoc) Then
                            ' ESELON2 is the second and third characters of the code followed by
                            ' "0000", e.g. "040300" gives "40", then "400000". A code shorter than
                            ' three characters throws in Substring. URKDKPBC takes the description
                            ' and KOTA the local name.
                            cmd = New OleDbCommand("INSERT INTO TBLKPBC(KDKPBC,URKDKPBC,ESELON2,KOTA)VALUES ('" & SqlStr(strArr(0).Trim) & "','" & SqlStr(strArr(3).Trim) & "','" & SqlStr(strArr(0).Trim.Substring(1, 2)) & "0000','" & SqlStr(strArr(1).Trim) & "')", connLoc)
                            cmd.ExecuteNonQuery()
                        End If
                    End If
                End If
            Loop
        Catch ex As Exception
            ' errPath is not set here, so the run can still end with the success message.
            MsgBox("Error Add Partner PIB" & vbNewLine & ex.ToString)
        Finally
            If reader IsNot Nothing Then reader.Close()
        End Try
        ' Placed after the Try, so the connection is closed both on a normal end and after a
        ' caught exception.
        If connLoc.State = ConnectionState.Open Then connLoc.Close()
    End Sub

    ''' <summary>
    ''' Follows the same flow as addPartnerPIB, using locdbpeb, the textPEB check and dbPEB.mdb,
    ''' with the same TBLPARTNER columns and the same ESELON2 derivation.
    ''' </summary>
    Sub addPartnerPEB()
        If Not IO.File.Exists(Application.StartupPath + "\locdbpeb") Then
            Return
        End If
        Dim connLoc As New OleDbConnection
        Dim reader As StreamReader = Nothing
        Try
            Dim iLine As Int32 = 0
            Dim cmd As OleDbCommand
            Dim line As String
            reader = New StreamReader(Application.StartupPath + "\locdbpeb")

            Do While reader.Peek >= 0
                line = reader.ReadLine()
                If Not Strings.Left(line, 1) = "*" And Not line.Trim = "" Then
                    iLine = iLine + 1
                    If iLine <= 1 Then
                        If Not My.Computer.FileSystem.FileExists(textPEB.Text + "\dbPEB.mdb") Then
                            MsgBox("Anda Belum  Melakukan Setting Lokasi Folder PEB, Mohon Ikuti Petunjuk")
                            errPath = True
                            Return
                        End If


                        connLoc = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & line.Trim & "\dbPEB.mdb;Jet OLEDB:Database Password=MODULE_DB_PASSWORD")

                        If connLoc.State = ConnectionState.Closed Then connLoc.Open()
                    Else
                        Dim strArr() As String = Split(line, ",")
                        If ExecuteQuery("SELECT * FROM TBLPARTNER WHERE KdKpbc = '" & SqlStr(strArr(0).Trim) & "' and NomorEdi = '" & SqlStr(strArr(2).Trim) & "'", connLoc) Then
                            cmd = New OleDbCommand("UPDATE TBLPARTNER set NamaLokal = '" & SqlStr(strArr(1).Trim) & "',Keterangan = '" & SqlStr(strArr(3).Trim) & "' WHERE KdKpbc = '" & SqlStr(strArr(0).Trim) & "' and NomorEdi = '" & SqlStr(strArr(2).Trim) & "'", connLoc)
                            cmd.ExecuteNonQuery()
                        Else
                            cmd = New OleDbCommand("INSERT INTO TBLPARTNER(KdKpbc,NamaLokal,NomorEdi,Keterangan)VALUES ('" & SqlStr(strArr(0).Trim) & "','" & SqlStr(strArr(1).Trim) & "','" & SqlStr(strArr(2).Trim) & "','" & SqlStr(strArr(3).Trim) & "')", connLoc)
                            cmd.ExecuteNonQuery()
                        End If

                        If Not ExecuteQuery("select * from TBLKPBC where KDKPBC = '" & SqlStr(strArr(0).Trim) & "'", connLoc) Then
                            cmd = New OleDbCommand("INSERT INTO TBLKPBC(KDKPBC,URKDKPBC,ESELON2,KOTA)VALUES ('" & SqlStr(strArr(0).Trim) & "','" & SqlStr(strArr(3).Trim) & "','" & SqlStr(strArr(0).Trim.Substring(1, 2)) & "0000','" & SqlStr(strArr(1).Trim) & "')", connLoc)
                            cmd.ExecuteNonQuery()
                        End If
                    End If
                End If
            Loop
        Catch ex As Exception
            MsgBox("Error Add Partner PEB" & vbNewLine & ex.ToString)
        Finally
            If reader IsNot Nothing Then reader.Close()
        End Try
        If connLoc.State = ConnectionState.Open Then connLoc.Close()
    End Sub


    ''' <summary>
    ''' Follows the addPartnerPIB flow against shl.mdb, but TBLPARTNER uses the nmLokal and
    ''' edinumber columns, and TBLKPBC rows get no ESELON2.
    ''' </summary>
    Sub addPartnerManifest()
        If Not IO.File.Exists(Application.StartupPath + "\locdbmanifest") Then
            Return
        End If
        Dim connLoc As New OleDbConnection
        Dim reader As StreamReader = Nothing
        Try
            Dim iLine As Int32 = 0

            Dim cmd As OleDbCommand
            Dim line As String
            reader = New StreamReader(Application.StartupPath + "\locdbmanifest")

            Do While reader.Peek >= 0
                line = reader.ReadLine()
                If Not Strings.Left(line, 1) = "*" And Not line.Trim = "" Then
                    iLine = iLine + 1
                    If iLine <= 1 Then
                        If Not My.Computer.FileSystem.FileExists(textManifes.Text + "\shl.mdb") Then
                            MsgBox("Anda Belum  Melakukan Setting Lokasi Folder Manifes, Mohon Ikuti Petunjuk")
                            errPath = True
                            Return
                        End If


                        ' This database takes a different password setting from the other three
                        ' module databases.
                        connLoc = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & line.Trim & "\shl.mdb;Jet OLEDB:Database Password=MANIFEST_DB_PASSWORD")
                        If connLoc.State = ConnectionState.Closed Then connLoc.Open()
                    Else
                        Dim strArr() As String = Split(line, ",")
                        If ExecuteQuery("SELECT * FROM TBLPARTNER WHERE KdKpbc = '" & SqlStr(strArr(0).Trim) & "' and edinumber = '" & SqlStr(strArr(2).Trim) & "'", connLoc) Then
                            cmd = New OleDbCommand("UPDATE TBLPARTNER set nmLokal = '" & SqlStr(strArr(1).Trim) & "',Keterangan = '" & SqlStr(strArr(3).Trim) & "' WHERE KdKpbc = '" & SqlStr(strArr(0).Trim) & "' and edinumber = '" & SqlStr(strArr(2).Trim) & "'", connLoc)
                            cmd.ExecuteNonQuery()
                        Else
                            cmd = New OleDbCommand("INSERT INTO TBLPARTNER(KdKpbc,nmLokal,edinumber,Keterangan)VALUES ('" & SqlStr(strArr(0).Trim) & "','" & SqlStr(strArr(1).Trim) & "','" & SqlStr(strArr(2).Trim) & "','" & SqlStr(strArr(3).Trim) & "')", connLoc)
                            cmd.ExecuteNonQuery()
                        End If

                        If Not ExecuteQuery("select * from TBLKPBC where KDKPBC = '" & SqlStr(strArr(0).Trim) & "'", connLoc) Then
                            cmd = New OleDbCommand("INSERT INTO TBLKPBC(KDKPBC,URKDKPBC,KOTA)VALUES ('" & SqlStr(strArr(0).Trim) & "','" & SqlStr(strArr(3).Trim) & "','" & SqlStr(strArr(1).Trim) & "')", connLoc)
                            cmd.ExecuteNonQuery()
                        End If
                    End If
                End If
            Loop
        Catch ex As Exception
            MsgBox("Error Add Partner Manifest" & vbNewLine & ex.ToString)
        Finally
            If reader IsNot Nothing Then reader.Close()
        End Try
        If connLoc.State = ConnectionState.Open Then connLoc.Close()
    End Sub
    ''' <summary>
    ''' Follows the addPartnerPIB flow against dbTPB.mdb with the PIB column names, but TBLKPBC rows
    ''' get no ESELON2, so codes shorter than three characters do not throw here.
    ''' </summary>
    Sub addPartnerBC23()
        If Not IO.File.Exists(Application.StartupPath + "\locdbbc23") Then
            Return
        End If
        Dim connLoc As New OleDbConnection
        Dim reader As StreamReader = Nothing
        Try
            Dim iLine As Int32 = 0
            Dim cmd As OleDbCommand
            Dim line As String
            reader = New StreamReader(Application.StartupPath + "\locdbbc23")

            Do While reader.Peek >= 0
                line = reader.ReadLine()
                If Not Strings.Left(line, 1) = "*" And Not line.Trim = "" Then
                    iLine = iLine + 1
                    If iLine <= 1 Then
                        If Not My.Computer.FileSystem.FileExists(textBC23.Text + "\dbTPB.mdb") Then
                            MsgBox("Anda Belum  Melakukan Setting Lokasi Folder BC23, Mohon Ikuti Petunjuk")
                            errPath = True
                            Return
                        End If


                        connLoc = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & line.Trim & "\dbTPB.mdb;Jet OLEDB:Database Password=MODULE_DB_PASSWORD")
                        If connLoc.State = ConnectionState.Closed Then connLoc.Open()
                    Else
                        Dim strArr() As String = Split(line, ",")
                        If ExecuteQuery("SELECT * FROM TBLPARTNER WHERE KdKpbc = '" & SqlStr(strArr(0).Trim) & "' and NomorEdi = '" & SqlStr(strArr(2).Trim) & "'", connLoc) Then
                            cmd = New OleDbCommand("UPDATE TBLPARTNER set NamaLokal = '" & SqlStr(strArr(1).Trim) & "',Keterangan = '" & SqlStr(strArr(3).Trim) & "' WHERE KdKpbc = '" & SqlStr(strArr(0).Trim) & "' and NomorEdi = '" & SqlStr(strArr(2).Trim) & "'", connLoc)
                            cmd.ExecuteNonQuery()
                        Else
                            cmd = New OleDbCommand("INSERT INTO TBLPARTNER(KdKpbc,NamaLokal,NomorEdi,Keterangan)VALUES ('" & SqlStr(strArr(0).Trim) & "','" & SqlStr(strArr(1).Trim) & "','" & SqlStr(strArr(2).Trim) & "','" & SqlStr(strArr(3).Trim) & "')", connLoc)
                            cmd.ExecuteNonQuery()
                        End If

                        If Not ExecuteQuery("select * from TBLKPBC where KDKPBC = '" & SqlStr(strArr(0).Trim) & "'", connLoc) Then
                            cmd = New OleDbCommand("INSERT INTO TBLKPBC(KDKPBC,URKDKPBC,KOTA)VALUES ('" & SqlStr(strArr(0).Trim) & "','" & SqlStr(strArr(3).Trim) & "','" & SqlStr(strArr(1).Trim) & "')", connLoc)
                            cmd.ExecuteNonQuery()
                        End If
                    End If
                End If
            Loop
        Catch ex As Exception
            MsgBox("Error Add Partner BC23" & vbNewLine & ex.ToString)
        Finally
            If reader IsNot Nothing Then reader.Close()
        End Try
        If connLoc.State = ConnectionState.Open Then connLoc.Close()
    End Sub

    ''' <summary>
    ''' Only enabled module folders must be filled in. Whether their database files exist is checked
    ''' later, inside each addPartner routine, which stops that module alone and sets errPath.
    ''' </summary>
    Private Sub CmdPatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPatch.Click
        ' Reset on each run. A missing folder or a partner that could not be added sets it; other
        ' errors shown during the run still end with the success message.
        errPath = False
        If txtedinumber.Text.Trim = "" Then
            MsgBox("Harap Mengisi EDI Number ", vbOKOnly, "Required")
            Return
        End If

        ' errPath is set even though the method returns at once without further use of it.
        If Not My.Computer.FileSystem.FileExists(textX2Extreme.Text + "\XData.ext") Then
            MsgBox("Lokasi Folder " & ComboBox1.Text & " Tidak Ditemukan")
            errPath = True
            Return
        End If

        If textPIB.Enabled Then
            If textPIB.Text = "" Then
                MsgBox("Anda Belum Mengisi Lokasi Folder PIB")
                Return
            End If
        End If

        If textPEB.Enabled Then
            If textPEB.Text = "" Then
                MsgBox("Anda Belum Mengisi Lokasi Folder PEB")
                Return
            End If
        End If

        If textManifes.Enabled Then
            If textManifes.Text = "" Then
                MsgBox("Anda Belum Mengisi Lokasi Folder Manifes")
                Return
            End If
        End If

        If textBC23.Enabled Then
            If textBC23.Text = "" Then
                MsgBox("Anda Belum Mengisi Lokasi Folder BC23")
                Return
            End If
        End If


        ' Answering No stops the run before any database is opened.
        If MsgBox("Apakah  EDINumber yang anda isi sudah sesuai dengan yang ada di MODUL ?", vbYesNo, "Warning") = vbNo Then
            Return
        End If



        ' Replaces the shared client connection on each run, pointing it at XData.ext in the
        ' chosen folder. It is closed when the run ends, so XData.ext is not held open.
        conn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & textX2Extreme.Text & "\XData.ext;Jet OLEDB:Database Password=CLIENT_DB_PASSWORD")

        ' Module databases are updated first, then the scripts. A module failure does not stop the
        ' later steps.
        addPartnerPIB()
        addPartnerPEB()
        addPartnerManifest()
        addPartnerBC23()
        LoadFolder()
        ' Closes the connection that openConn left open across all the ExePartner and ExeRel
        ' calls.
        conn.Close()
        If Not errPath Then
            MsgBox("Patching Sukses ", vbOKOnly, "Success")
        End If

    End Sub

    ''' <summary>
    ''' Defaults the client type to X2 and enables each module's folder controls only when its locdb
    ''' file is present.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox1.Items.Add("X2")
        ComboBox1.Items.Add("eXtreme")
        ComboBox1.Text = "X2"
        hideAllBrowse()
        checkFileLoc()

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The name is relative, so it is resolved against the process's current directory, which
        ' may differ from Application.StartupPath.
        System.Diagnostics.Process.Start("Panduan.txt")
    End Sub

    ''' <summary>
    ''' The chosen path is kept even when dbPIB.mdb is missing; the warning does not clear it, and
    ''' addPartnerPIB checks again at run time.
    ''' </summary>
    Private Sub btnPIB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPIB.Click
        Dim pilihFolder As New FolderBrowserDialog
        pilihFolder.RootFolder = Environment.SpecialFolder.Desktop
        pilihFolder.SelectedPath = "C:\"
        pilihFolder.Description = "Pilih Folder Modul PIB"

        If pilihFolder.ShowDialog() = DialogResult.OK Then
            textPIB.Text = pilihFolder.SelectedPath
            If Not My.Computer.FileSystem.FileExists(textPIB.Text + "\dbPIB.mdb") Then
                MsgBox("Folder PIB yang Anda Pilih Salah", vbOKOnly, "Warning")
            End If
        End If
    End Sub

    Private Sub btnPEB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPEB.Click
        Dim pilihFolder As New FolderBrowserDialog
        pilihFolder.RootFolder = Environment.SpecialFolder.Desktop
        pilihFolder.SelectedPath = "C:\"
        pilihFolder.Description = "Pilih Folder Modul PEB"

        If pilihFolder.ShowDialog() = DialogResult.OK Then
            textPEB.Text = pilihFolder.SelectedPath
            If Not My.Computer.FileSystem.FileExists(textPEB.Text + "\dbPEB.mdb") Then
                MsgBox("Folder PEB yang Anda Pilih Salah", vbOKOnly, "Warning")
            End If
        End If
    End Sub

    Private Sub btnManifes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManifes.Click
        Dim pilihFolder As New FolderBrowserDialog
        pilihFolder.RootFolder = Environment.SpecialFolder.Desktop
        pilihFolder.SelectedPath = "C:\"
        pilihFolder.Description = "Pilih Folder Modul Manifes"

        If pilihFolder.ShowDialog() = DialogResult.OK Then
            textManifes.Text = pilihFolder.SelectedPath
            If Not My.Computer.FileSystem.FileExists(textManifes.Text + "\shl.mdb") Then
                MsgBox("Folder Manifes yang Anda Pilih Salah", vbOKOnly, "Warning")
            End If
        End If
    End Sub

    Private Sub btnBC23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBC23.Click
        Dim pilihFolder As New FolderBrowserDialog
        pilihFolder.RootFolder = Environment.SpecialFolder.Desktop
        pilihFolder.SelectedPath = "C:\"
        pilihFolder.Description = "Pilih Folder Modul BC23"

        If pilihFolder.ShowDialog() = DialogResult.OK Then
            textBC23.Text = pilihFolder.SelectedPath
            If Not My.Computer.FileSystem.FileExists(textBC23.Text + "\dbTPB.mdb") Then
                MsgBox("Folder Modul BC23 yang Anda Pilih Salah", vbOKOnly, "Warning")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Disables every module folder control so that checkFileLoc can enable only those whose locdb
    ''' file exists. CmdPatch_Click requires a path only for enabled text boxes.
    ''' </summary>
    Private Sub hideAllBrowse()
        textPIB.Enabled = False
        textPEB.Enabled = False
        textManifes.Enabled = False
        textBC23.Enabled = False

        btnPIB.Enabled = False
        btnPEB.Enabled = False
        btnManifes.Enabled = False
        btnBC23.Enabled = False
    End Sub

    Private Sub checkFileLoc()
        If IO.File.Exists(Application.StartupPath + "\locdbpib") Then
            textPIB.Enabled = True
            btnPIB.Enabled = True
        End If

        If IO.File.Exists(Application.StartupPath + "\locdbpeb") Then
            textPEB.Enabled = True
            btnPEB.Enabled = True
        End If

        If IO.File.Exists(Application.StartupPath + "\locdbmanifest") Then
            textManifes.Enabled = True
            btnManifes.Enabled = True
        End If

        If IO.File.Exists(Application.StartupPath + "\locdbbc23") Then
            textBC23.Enabled = True
            btnBC23.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' As with the module buttons, a folder without XData.ext is kept after the warning, and
    ''' CmdPatch_Click refuses to run until XData.ext is found there.
    ''' </summary>
    Private Sub btnX2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX2.Click
        Dim pilihFolder As New FolderBrowserDialog
        pilihFolder.RootFolder = Environment.SpecialFolder.Desktop
        pilihFolder.SelectedPath = "C:\"
        pilihFolder.Description = "Pilih Folder Modul X2 atau Extreme"

        If pilihFolder.ShowDialog() = DialogResult.OK Then
            textX2Extreme.Text = pilihFolder.SelectedPath
            If Not My.Computer.FileSystem.FileExists(textX2Extreme.Text + "\XData.ext") Then
                MsgBox("Folder X2 atau eXtreme yang Anda Pilih Salah", vbOKOnly, "Warning")
            End If
        End If
    End Sub
End Class
