Imports System.IO
Imports System.Xml

''' <summary>Parameter files: HGM6100N.SaveFile, LoadFile and ConvertConfigFile.</summary>
Public Class FileTests
    Implements IDisposable

    ''' <summary>
    ''' Each test object gets its own empty temporary directory, named from a fresh GUID, so the
    ''' directory listing checked in SaveFileTakesOnlyHgmNames sees only that test's files.
    ''' </summary>
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "hgm" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Fresh resets the shared command record and counters, so values left by another test cannot
    ''' change what is saved or loaded here.
    ''' </summary>
    Private ReadOnly Model As HGM6100N = LinkHarness.Fresh()

    Public Sub New()
        Directory.CreateDirectory(Dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The recursive delete also removes the numbered files that ConvertConfigFile writes
        ' beside its input.
        Directory.Delete(Dir, True)
    End Sub

    ''' <summary>A saved file with the named element removed.</summary>
    Private Function SavedWithout(ByVal element As String) As String
        Dim f As String = Path.Combine(Dir, element & ".hgm")
        Assert.True(Model.SaveFile(f))
        Dim x As New XmlDocument()
        x.Load(f)
        ' The "//" path finds the first element of that name at any depth; if the saved file has
        ' none, n is Nothing and the next line throws.
        Dim n As XmlNode = x.SelectSingleNode("//" & element)
        n.ParentNode.RemoveChild(n)
        x.Save(f)
        Return f
    End Function

    <Fact>
    Public Sub SaveLoadAndConvert()
        Dim f As String = Path.Combine(Dir, "a.hgm")
        ' Each value is saved, then overwritten with a different one, so the asserts after
        ' LoadFile pass only if the load puts the saved values back.
        BigConfig_2000.ConfigList(3).IndataValue = 77
        Config_String.开关量输入口1显示字符串 = "Fan"
        IFWriteContrPassword = True
        Assert.True(Model.SaveFile(f))
        BigConfig_2000.ConfigList(3).IndataValue = 1
        Config_String.开关量输入口1显示字符串 = ""
        IFWriteContrPassword = False
        Assert.True(Model.LoadFile(f))
        Assert.Equal(77US, BigConfig_2000.ConfigList(3).IndataValue)
        Assert.Equal("Fan", Config_String.开关量输入口1显示字符串)
        Assert.True(IFWriteContrPassword)

        ' Fixed five-character fields from character 11; each conversion gets the next free number.
        Dim txt As String = Path.Combine(Dir, "set.txt")
        Assert.True(Model.ConvertConfigFile(txt, Space(10) & "00012" & "00034"))
        ' Converting the same name twice yields set_1.hgm and then set_2.hgm, not one file written
        ' over.
        Assert.True(Model.ConvertConfigFile(txt, Space(10) & "00012" & "00034"))
        Assert.Equal(12US, BigConfig_1000.ConfigList(0).IndataValue)
        Assert.Equal(34US, BigConfig_1000.ConfigList(1).IndataValue)
        Assert.Equal(0US, BigConfig_1000.ConfigList(2).IndataValue)
        Assert.True(File.Exists(Path.Combine(Dir, "set_1.hgm")))
        Assert.True(File.Exists(Path.Combine(Dir, "set_2.hgm")))
    End Sub

    <Fact>
    Public Sub SaveFileTakesOnlyHgmNames()
        Assert.False(Model.SaveFile(Path.Combine(Dir, "a.txt")))
        ' A bare ".hg" is refused like ".txt", while "B.HGM" is taken, so the extension check
        ' ignores case.
        Assert.False(Model.SaveFile(".hg"))
        Assert.True(Model.SaveFile(Path.Combine(Dir, "B.HGM")))
        ' Only B.HGM exists afterwards, so the refused names wrote nothing.
        Assert.Equal({"B.HGM"}, Directory.GetFiles(Dir).Select(Function(p) Path.GetFileName(p)).ToArray())
    End Sub

    <Fact>
    Public Sub LoadFileFailures()
        Assert.False(Model.LoadFile(Path.Combine(Dir, "none.hgm")))

        ' No IFWriteContrPassword: nothing is loaded.
        BigConfig_2000.ConfigList(3).IndataValue = 5
        Dim f As String = SavedWithout("IFWriteContrPassword")
        ' The file holds 5; setting 6 makes an untouched block visible after the refused load.
        BigConfig_2000.ConfigList(3).IndataValue = 6
        Assert.False(Model.LoadFile(f))
        Assert.Equal(6US, BigConfig_2000.ConfigList(3).IndataValue)

        ' A missing section leaves its block as it is; the others load.
        BigConfig_1000.ConfigList(6).IndataValue = 7
        ' This file holds 6 for the 2000 block and 7 for the 1000 block; with the 2000 section
        ' removed, the load keeps the 8 set below and turns the 1000 entry's 9 back into 7.
        f = SavedWithout("Config_2000")
        BigConfig_2000.ConfigList(3).IndataValue = 8
        BigConfig_1000.ConfigList(6).IndataValue = 9
        Assert.True(Model.LoadFile(f))
        Assert.Equal(8US, BigConfig_2000.ConfigList(3).IndataValue)
        Assert.Equal(7US, BigConfig_1000.ConfigList(6).IndataValue)

        ' A missing label fails after the numeric sections are loaded.
        f = SavedWithout("Input1")
        BigConfig_2000.ConfigList(3).IndataValue = 10
        Assert.False(Model.LoadFile(f))
        Assert.Equal(8US, BigConfig_2000.ConfigList(3).IndataValue)
    End Sub
End Class
