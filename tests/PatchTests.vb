Public Class PatchTests
    Inherits FormTest

    <Fact>
    Public Sub X2GetsPartnerAndRelationshipsOnceAndKeepsScript()
        ' After the header comes the partner line, whose last two fields are the certificate name
        ' and its flag, then two relationship lines for the same EDI number.
        Put("Script/TEST.PRT", "* partner, then relationships", "CUS000000001,PT CONTOH,Leased Line,CUS000000001,snrf1,CERT1,1",
            "CUS000000001,PIB,Dokumen PIB,S,Pending", "CUS000000001,RESPIB,Dokumen Respon PIB,R,Pending")
        Fill("X2", "X2")

        Assert.Equal({Confirm, "Patching Sukses "}, Patch())
        ' Patching again with the same script must not duplicate rows, as the counts below show.
        Assert.Equal({Confirm, "Patching Sukses "}, Patch())

        Assert.Equal(1, Query("X2/XData.ext", "SELECT count(*) FROM XPartner"))
        Assert.Equal(1, Query("X2/XData.ext", "SELECT count(*) FROM XPartner WHERE localname = 'PT CONTOH' AND usecert = '1' AND cername = 'CERT1'"))
        Assert.Equal(2, Query("X2/XData.ext", "SELECT count(*) FROM XRelationship WHERE edinumber = 'CUS000000001'"))
        Assert.Equal(2, Query("X2/XData.ext", "SELECT count(*) FROM XRelationship"))
        Assert.True(File.Exists(Path.Combine(Application.StartupPath, "Script", "TEST.PRT")))
    End Sub

    <Fact>
    Public Sub EXtremeGetsPartnerWithoutCertificateAndTheBC23Rule()
        Put("Script/TEST.PRT", "CUS021090267,KPPBC,Leased Line,CUS021090267,snrf1,CERT1,1",
            "CUS021090267,BC23,Dokumen BC23,S,Pending", "CUS021090267,RSBC23,Dokumen Respon BC23,R,Pending")
        Fill("eXtreme", "eXtreme")

        Assert.Equal({Confirm, "Patching Sukses "}, Patch())

        Assert.Equal(1, Query("eXtreme/XData.ext", "SELECT count(*) FROM XPartner WHERE edinumber = 'CUS021090267' AND localname = 'KPPBC'"))
        ' Besides the script's partner, eXtreme gets CUS021110263 named MARUNDA. It has two
        ' relationships, so XRelationship holds four rows: two from the script and two for it.
        Assert.Equal(1, Query("eXtreme/XData.ext", "SELECT count(*) FROM XPartner WHERE edinumber = 'CUS021110263' AND localname = 'MARUNDA'"))
        Assert.Equal(2, Query("eXtreme/XData.ext", "SELECT count(*) FROM XRelationship WHERE edinumber = 'CUS021110263'"))
        Assert.Equal(4, Query("eXtreme/XData.ext", "SELECT count(*) FROM XRelationship"))
    End Sub

    <Fact>
    Public Sub ChecksBeforePatchingStopOrWarn()
        Put("Script/TEST.PRT", "CUS000000001,PT CONTOH,Leased Line,CUS000000001,snrf1,CERT1,1")
        Fill("X2", "X2")

        ' An EDI number of only a blank counts as empty and stops Patch before the confirmation.
        Box("txtedinumber").Text = " "
        Assert.Equal({"Harap Mengisi EDI Number "}, Patch())
        Box("txtedinumber").Text = "CUS000000001"
        ' Answering No to the confirmation ends Patch with nothing written to XPartner.
        Assert.Equal({Confirm}, Patch("No"))
        Assert.Equal(0, Query("X2/XData.ext", "SELECT count(*) FROM XPartner"))

        ' Pointing the X2 box at the PIB folder fails the folder check before the confirmation is
        ' shown.
        Box("textX2Extreme").Text = Path.Combine(Root, "PIB")
        Assert.Equal({"Lokasi Folder X2 Tidak Ditemukan"}, Patch())

        ' With the script gone, Patch reports that no script was read and still runs through to
        ' success.
        File.Delete(Path.Combine(Application.StartupPath, "Script", "TEST.PRT"))
        Box("textX2Extreme").Text = Path.Combine(Root, "X2")
        Assert.Equal({Confirm, "Tidak ada file script yang dibaca", "Patching Sukses "}, Patch())
    End Sub
End Class
