''' <summary>
''' Checks how Patch applies a module's loc file to that module's database, and how it treats a
''' module folder that is empty or wrong. The theory runs once per module, since Manifes names its
''' name and EDI columns differently and only PIB and PEB expect ESELON2 on the office row.
''' </summary>
Public Class ModuleTests
    Inherits FormTest

    <Theory>
    <InlineData("PIB", "locdbpib", "PIB/dbPIB.mdb", "NamaLokal", "NomorEdi", True)>
    <InlineData("PEB", "locdbpeb", "PEB/dbPEB.mdb", "NamaLokal", "NomorEdi", True)>
    <InlineData("Manifes", "locdbmanifest", "Manifes/shl.mdb", "nmLokal", "edinumber", False)>
    <InlineData("BC23", "locdbbc23", "BC23/dbTPB.mdb", "NamaLokal", "NomorEdi", False)>
    Public Sub LocFileInsertsAndUpdatesPartnersAndAddsOfficeOnce(ByVal module_ As String, ByVal loc As String, ByVal database As String, ByVal name As String, ByVal edi As String, ByVal eselon As Boolean)
        ' Seeds a partner with EDI CUS000000002, so the loc file's first row must update it rather
        ' than add a second row.
        Query(database, "INSERT INTO TBLPARTNER (KdKpbc, " & name & ", " & edi & ", Keterangan) VALUES ('040300', 'NAMA LAMA', 'CUS000000002', 'lama')")
        ' After the header come the module folder, then two rows for office 040300 that differ
        ' only in EDI number.
        Put(loc, "* folder, then KdKpbc,local name,EDI number,description", Path.Combine(Root, module_),
            "040300,KPPBC BARU,CUS000000002,Tanjung Priok", "040300,KPPBC BARU,CUS000000003,Tanjung Priok")
        Fill("X2", "X2")
        Box("text" & module_).Text = Path.Combine(Root, module_)

        ' With no script in Script, Patch reports that none was read and still succeeds, so the
        ' loc file alone drives these changes.
        Assert.Equal({Confirm, "Tidak ada file script yang dibaca", "Patching Sukses "}, Patch())

        Dim partner = "SELECT count(*) FROM TBLPARTNER WHERE KdKpbc = '040300' AND " & name & " = 'KPPBC BARU' AND Keterangan = 'Tanjung Priok' AND " & edi & " = "
        Assert.Equal(1, Query(database, partner & "'CUS000000002'"))
        Assert.Equal(1, Query(database, partner & "'CUS000000003'"))
        ' Two rows in all: CUS000000002 was updated in place and CUS000000003 was added.
        Assert.Equal(2, Query(database, "SELECT count(*) FROM TBLPARTNER"))
        Assert.Equal(1, Query(database, "SELECT count(*) FROM TBLKPBC WHERE KDKPBC = '040300' AND URKDKPBC = 'Tanjung Priok' AND KOTA = 'KPPBC BARU'" & If(eselon, " AND ESELON2 = '400000'", "")))
        ' Both loc rows name office 040300, yet TBLKPBC ends with one row, so the office is added
        ' only once.
        Assert.Equal(1, Query(database, "SELECT count(*) FROM TBLKPBC"))
    End Sub

    <Fact>
    Public Sub ModuleFolderMustBeFilledAndHoldItsDatabase()
        Put("locdbpib", Path.Combine(Root, "PIB"), "040300,KPPBC BARU,CUS000000002,Tanjung Priok")
        Fill("X2", "X2")

        ' The PIB loc file exists, so an empty PIB box stops Patch before the confirmation.
        Assert.Equal({"Anda Belum Mengisi Lokasi Folder PIB"}, Patch())

        Box("textPIB").Text = Path.Combine(Root, "PEB")
        ' A filled box pointing at the PEB folder passes the first check but warns after the
        ' confirmation, and the PIB database stays untouched.
        Assert.Equal({Confirm, "Anda Belum  Melakukan Setting Lokasi Folder PIB, Mohon Ikuti Petunjuk", "Tidak ada file script yang dibaca"}, Patch())
        Assert.Equal(0, Query("PIB/dbPIB.mdb", "SELECT count(*) FROM TBLPARTNER"))
    End Sub
End Class
