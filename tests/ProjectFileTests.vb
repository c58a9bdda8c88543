' Jobs on the project's files: save as (BackupManager).
Public Class ProjectFileTests

    ''' <summary>
    ''' Each call makes a new, uniquely named folder under the temp path from a GUID in "N" form (32
    ''' hex digits, no dashes), so no two tests share a folder. Nothing here deletes these folders
    ''' afterwards.
    ''' </summary>
    Private Shared Function NewFolder() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "dalritia-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    <Fact>
    Public Sub SaveAsCopiesTheTreeAndRenamesTheProjectFile()
        ' The source tree holds the project file at its root and one page one level down in Web,
        ' so the checks cover both the root and a subfolder.
        Dim src As String = NewFolder(), dst As String = NewFolder()
        File.WriteAllText(Path.Combine(src, "site.lwc"), "project")
        Directory.CreateDirectory(Path.Combine(src, "Web"))
        File.WriteAllText(Path.Combine(src, "Web", "index.pag"), "PAGE {")
        ' An older copy.lwc already there is replaced.
        File.WriteAllText(Path.Combine(dst, "copy.lwc"), "older")
        ' SaveAs needs an owner window, and the Using block disposes that window once the copy
        ' returns.
        Using owner As New Form()
            Dim ok As Boolean = New DalriTia.BackupManager(owner).SaveAs(Path.Combine(src, "site.lwc"), Path.Combine(dst, "copy.lwc"))
            Assert.True(ok)
        End Using
        Assert.Equal("project", File.ReadAllText(Path.Combine(dst, "copy.lwc")))
        ' The copied project file takes the target's name, so no file under the source's name is
        ' left in the target folder.
        Assert.False(File.Exists(Path.Combine(dst, "site.lwc")))
        Assert.Equal("PAGE {", File.ReadAllText(Path.Combine(dst, "Web", "index.pag")))
    End Sub

    <Fact>
    Public Sub SaveAsSkipsAFileOfEqualLengthAndTime()
        ' In each pair the two files have equal length (4 characters) but different text. Whether
        ' the target text survives shows whether that file was copied or skipped.
        Dim src As String = NewFolder(), dst As String = NewFolder()
        File.WriteAllText(Path.Combine(src, "site.lwc"), "project")
        File.WriteAllText(Path.Combine(src, "same.txt"), "AAAA")
        File.WriteAllText(Path.Combine(src, "other.txt"), "BBBB")
        File.WriteAllText(Path.Combine(dst, "same.txt"), "XXXX")
        File.WriteAllText(Path.Combine(dst, "other.txt"), "YYYY")
        ' Both times are set: Mono stores a set time to the microsecond only, so copying the source's
        ' 100 ns time onto the target would leave them unequal.
        File.SetLastWriteTimeUtc(Path.Combine(src, "same.txt"), New DateTime(2020, 1, 1, 0, 0, 0, DateTimeKind.Utc))
        File.SetLastWriteTimeUtc(Path.Combine(dst, "same.txt"), New DateTime(2020, 1, 1, 0, 0, 0, DateTimeKind.Utc))
        ' other.txt keeps its length but gets a time far from the source's fresh write time, so it
        ' is copied over and reads "BBBB".
        File.SetLastWriteTimeUtc(Path.Combine(dst, "other.txt"), New DateTime(2001, 1, 1))
        Using owner As New Form()
            ' The target keeps the source's project file name, so only the skip rule is exercised
            ' here. The Boolean result is dropped with Call.
            Call New DalriTia.BackupManager(owner).SaveAs(Path.Combine(src, "site.lwc"), Path.Combine(dst, "site.lwc"))
        End Using
        Assert.Equal("XXXX", File.ReadAllText(Path.Combine(dst, "same.txt")))
        Assert.Equal("BBBB", File.ReadAllText(Path.Combine(dst, "other.txt")))
    End Sub

End Class
