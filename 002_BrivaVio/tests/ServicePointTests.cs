/*
 * Exercises ServicePoint's reminder queries on open connections to DocBase: the due list per user,
 * postponing one reminder and deleting another. Rows touched by the change test are copied first
 * and written back by deleting and reinserting them, so the data stays as it was found.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using BrivaVio;
using Xunit;

// Reminders through ServicePoint against the SQL stand-in's demo data on localhost. Reads use the
// demo user (1); the changes use petrov's (2) reminders and are put back afterwards.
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
            // Ids are sorted so the check does not depend on row order.
            return table.Rows.Cast<DataRow>().Select(r => Convert.ToInt32(r["XRecID"])).OrderBy(i => i).ToArray();
        }
    }

    // The client's version chooses the table, whatever the server's.
    [Theory]
    [InlineData("7.10", "7.16", new[] { 301, 302, 303 })]
    [InlineData("7.16", "7.10", new[] { 401, 402, 403 })]
    public void DueRemindersComeFromTheTableOfTheClientVersion(string server, string client, int[] expected)
    {
        Assert.Equal(expected, DueIds(new ServicePoint(server, client), 1));
    }

    // The rows of the table whose key column holds one of the ids.
    static DataTable Rows(string table, string key, params int[] ids)
    {
        var rows = new DataTable();
        // The ids form an IN list, e.g. 316 and 315 give IN (316, 315); Fill opens and closes the
        // connection itself.
        new SqlDataAdapter("SELECT * FROM " + table + " WHERE " + key + " IN (" + string.Join(", ", ids) + ")", Connect()).Fill(rows);
        return rows;
    }

    // Writes the rows back as they were taken.
    static void PutBack(string table, string key, DataTable rows)
    {
        string[] columns = rows.Columns.Cast<DataColumn>().Select(c => c.ColumnName).ToArray();
        using (var conn = Connect())
        {
            conn.Open();
            foreach (DataRow row in rows.Rows)
            {
                // All snapshot rows are deleted before any is reinserted, so a row that was
                // changed and one that was deleted are both restored the same way.
                var delete = new SqlCommand("DELETE FROM " + table + " WHERE " + key + " = @Key", conn);
                delete.Parameters.AddWithValue("@Key", row[key]);
                delete.ExecuteNonQuery();
            }
            foreach (DataRow row in rows.Rows)
            {
                // There is one parameter per column, named after it, so every value, the key
                // included, goes back unchanged.
                var insert = new SqlCommand("INSERT INTO " + table + " (" + string.Join(", ", columns) + ") VALUES (" + string.Join(", ", columns.Select(c => "@" + c)) + ")", conn);
                foreach (string column in columns)
                {
                    insert.Parameters.AddWithValue("@" + column, row[column]);
                }
                insert.ExecuteNonQuery();
            }
        }
    }

    [Theory]
    [InlineData("7.16", 316, 315)]
    [InlineData("7.10", 418, 417)]
    public void PostponedReminderLeavesTheDueListAndDeletedOneIsGone(string version, int postponed, int deleted)
    {
        var point = new ServicePoint(version, version);
        string table = version == "7.16" ? "SBNotification" : "SBMarkPerfomance";
        DataTable reminders = Rows(table, "XRecID", postponed, deleted);
        // The deleted id's row in SCGlobalIDCorrespondence is copied too and restored with the
        // reminders.
        DataTable mapping = Rows("SCGlobalIDCorrespondence", "LocalID", deleted);
        try
        {
            Assert.Contains(postponed, DueIds(point, 2));
            using (var conn = Connect())
            {
                // Moving the date an hour ahead should take the reminder off the due list.
                Assert.True(point.UpdateNotificationDate(conn, postponed, DateTime.Now.AddHours(1)), point.LastError);
                Assert.True(point.DeleteNotification(conn, deleted), point.LastError);
            }
            int[] due = DueIds(point, 2);
            Assert.DoesNotContain(postponed, due);
            Assert.DoesNotContain(deleted, due);
            // Six reminders of user 2 stay due once the two are gone.
            Assert.Equal(6, due.Length);
        }
        finally
        {
            // Running in finally restores the rows even when an assertion fails.
            PutBack(table, "XRecID", reminders);
            PutBack("SCGlobalIDCorrespondence", "LocalID", mapping);
        }
    }
}
