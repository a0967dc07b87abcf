/*
 * Exercises the registry helpers of ChpExtUtils. A value stored under a slot is read back.
 * RetrieveBackup is checked for a file with no slot, then for the same file once it is registered
 * in the free slot that call reported. LogAddEntry is checked to write at the current log index
 * and leave a "----" entry at the next one.
 */
using System;
using ChpExt;
using Xunit;

public class ChpExtTests
{
    [Fact]
    public void FileSlotAndBackupAreReadBack()
    {
        // A random slot from 900000 to 989999 makes a clash with values left by earlier runs
        // unlikely.
        int slot = 900000 + new Random().Next(90000);
        string file = "/tmp/slot" + slot + ".png";
        ChpExtUtils.RegistryFileSlotWrite(slot, "backup", "bak" + slot);
        Assert.Equal("bak" + slot, ChpExtUtils.RegistryFileSlotRead(slot, "backup", ""));
        // A file with no slot is reported with "*" and the first free slot.
        string free;
        Assert.Equal("*", ChpExtUtils.RetrieveBackup(file, out free));
        ChpExtUtils.RegistryFileSlotWrite(int.Parse(free), "file", file);
        ChpExtUtils.RegistryFileSlotWrite(int.Parse(free), "backup", "bk.png");
        string found;
        Assert.Equal("bk.png", ChpExtUtils.RetrieveBackup(file, out found));
        Assert.Equal(free, found);
    }

    [Fact]
    public void LogEntryIsWrittenAndIndexMoves()
    {
        int before = ChpExtUtils.SecureReadRegistryInt(@"HKEY_CURRENT_USER\Software\Champollion\log", "lIndex", 1);
        ChpExtUtils.LogAddEntry("test entry");
        var entry = (string)ChpExtUtils.RegistrySubRead("log", "log" + before.ToString("000"), "");
        Assert.EndsWith("->test entry", entry);
        // The next index wraps after 999: with before = 999, (999 % 999 + 1) is 1, so the "----"
        // entry is expected at log001.
        Assert.StartsWith("----", (string)ChpExtUtils.RegistrySubRead("log", "log" + (before % 999 + 1).ToString("000"), ""));
    }
}
