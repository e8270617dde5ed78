using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using BrivaVio;
using Xunit;

// Reminders through ServicePoint against the SQL stand-in's demo data on localhost. Reads use the
// demo user (1); the changes use petrov's (2) reminders, which no other test reads.
public class ServicePointTests
{
    static SqlConnection Connect()
    {
        return new SqlConnection("server=localhost;Initial Catalog=DocBase;User ID=sa;Password=TalbeNex#2026");
    }

    static int[] DueIds(ServicePoint point, int user)
    {
        using (var conn = Connect())
        {
            DataTable table = point.GetShowedNotification(conn, user);
            Assert.True(table != null, point.LastError);
            return table.Rows.Cast<DataRow>().Select(r => Convert.ToInt32(r["XRecID"])).OrderBy(i => i).ToArray();
        }
    }

    [Theory]
    [InlineData("7.16", new[] { 301, 302, 303 })]
    [InlineData("7.10", new[] { 401, 402, 403 })]
    public void DueRemindersComeFromTheTableOfTheVersion(string version, int[] expected)
    {
        Assert.Equal(expected, DueIds(new ServicePoint(version, version), 1));
    }

    [Theory]
    [InlineData("7.16", 316, 315)]
    [InlineData("7.10", 418, 417)]
    public void PostponedReminderLeavesTheDueListAndDeletedOneIsGone(string version, int postponed, int deleted)
    {
        var point = new ServicePoint(version, version);
        Assert.Contains(postponed, DueIds(point, 2));
        using (var conn = Connect())
        {
            Assert.True(point.UpdateNotificationtDate(conn, postponed, DateTime.Now.AddHours(1)), point.LastError);
            Assert.True(point.DeleteNotification(conn, deleted), point.LastError);
        }
        int[] due = DueIds(point, 2);
        Assert.DoesNotContain(postponed, due);
        Assert.DoesNotContain(deleted, due);
        Assert.Equal(6, due.Length);
    }
}
