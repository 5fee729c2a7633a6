''' <summary>
''' Checks that a fresh test database opens, holds a data version equal to the assembly's major and
''' minor numbers joined as text, and returns category rows sorted by parent, then position.
''' </summary>
Public Class DatabaseTests

    <Fact>
    Public Sub DataInt_CteniPriStartu()
        TestDb.NewDatabase()
        Assert.True(Firebird.OpenSQLConnection(""))

        ' App.DataVersion is Major & Minor of the program's version (Main.PripojeniTabulky).
        Dim mVersion = GetType(Firebird).Assembly.GetName().Version
        Assert.Equal(mVersion.Major & mVersion.Minor, Firebird.SelectSQL("SELECT ValueN FROM Settings WHERE NameN='eDataVersion'"))

        ' The query LoadingTreeCategory builds the category tree from.
        Dim aNodes = Firebird.SelectSQLArrayExpanded("SELECT rID,rCategory,rParent_ID FROM Category ORDER BY rParent_ID ASC, rPositions ASC")
        ' The result is indexed column first, then row, so aNodes(1, 0) is the first row's
        ' rCategory.
        Assert.Equal({"1", "CAT00001", "0"}, {aNodes(0, 0), aNodes(1, 0), aNodes(2, 0)})
        Assert.Equal({"18", "CAT00018", "0"}, {aNodes(0, 1), aNodes(1, 1), aNodes(2, 1)})
        Assert.Equal({"2", "CAT00002", "1"}, {aNodes(0, 2), aNodes(1, 2), aNodes(2, 2)})
        Firebird.CloseSQLConnection()
    End Sub

End Class
