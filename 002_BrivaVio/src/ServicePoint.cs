/*
 * Wraps a fixed set of SQL Server statements for reading, rescheduling and deleting a user's
 * suspended task and job notifications. The constructor parses two dotted version strings into
 * integer arrays. Each public method then compares the client version against 7.16 to pick the
 * table and query it runs. The newer path uses SBNotification and the older one uses
 * SBMarkPerfomance. Failures are caught and not rethrown: the message is stored for LastError and
 * the method returns null or false, so callers should check LastError after such a result.
 */
using System;
using System.Linq;
using System.Data;
using System.Data.SqlClient;

namespace BrivaVio
{
    /// <summary>
    /// Callers only learn what went wrong through LastError after a null or false result, because
    /// every public method catches its own exceptions.
    /// </summary>
    public class ServicePoint
    {
        private string _ServerVersion;
        /// <summary>
        /// Each part of the matching dotted string is held as a number, in order, so that index 0
        /// is the major version and index 1 is the minor version.
        /// </summary>
        private int[] _NumServerVersion;
        private string _ClientVersion;
        private int[] _NumClientVersion;

        /// <summary>
        /// Holds the message from the most recent failure and is never cleared, so after a success
        /// it may still show an older error.
        /// </summary>
        private string _LastError;
        public string LastError
        {
            get
            {
                return _LastError;
            }
        }

        /// <summary>
        /// Splits on dots and converts each part in order, so "7.16.2" gives [7, 16, 2]. An empty
        /// or non-numeric part throws a FormatException, and a value above 32767 throws an
        /// OverflowException.
        /// </summary>
        private int[] GetNumberVersion(string StringVersion)
        {
            string[] arString = StringVersion.Split('.');
            int[] arResult = new int[arString.Length];
            int i = 0;
            foreach (string Item in arString)
            {
                arResult[i] = Convert.ToInt16(Item);
                i++;
            }

            return arResult;
        }

        /// <summary>
        /// Both strings are parsed here, outside any try block, so a malformed version fails at
        /// construction rather than later.
        /// </summary>
        public ServicePoint(string ServerVersion, string ClientVersion)
        {
            _ServerVersion = ServerVersion;
            _NumServerVersion = GetNumberVersion(ServerVersion);
            _ClientVersion = ClientVersion;
            _NumClientVersion = GetNumberVersion(ClientVersion);
        }

        /// <summary>
        /// Returns one row per due notification for the user, or null on failure with LastError
        /// set. Rows from the first SELECT have ObjectKind 3 and come from jobs. Rows from the
        /// second have ObjectKind 2 and come from tasks.
        /// </summary>
        public DataTable GetShowedNotification(SqlConnection Connection, int UserID)
        {
            DataTable Result = new DataTable();            
            string SQL = string.Empty;

            // Client 8.0 or 7.16 takes the newer query, while 7.15 takes the older one. A version
            // with major part 7 needs a minor part, or indexing [1] throws outside the try block.
            if ((_NumClientVersion[0] > 7) || ((_NumClientVersion[0] == 7) && (_NumClientVersion[1] >= 16)))
            {
                // Each half is limited to 10001 rows, so UNION ALL can return up to 20002 rows.
                // Only notifications whose SuspendTime is at or before the server's current time
                // are returned.
                SQL =
              @"select distinct top (10001) 
  3 as ObjectKind,
  Jobs.Kind as NotifObjectKind,
  Notification.XRecID as XRecID,
  Jobs.XRecID as SourceId,  
  Jobs.Subject as WrkSubject,
  Notification.SuspendTime as SuspendTime,
  Notification.SourceType as SourceType, 
  Notification.UserID as UserID
from
  SBTaskJob Jobs
  left join [dbo].SBMarkPerfomance Statuses on
    Statuses.SourceID = Jobs.XRecID
    and Statuses.UserID = @ParamUserID
    and Statuses.SourceType = 'J'
  join dbo.SBNotification Notification on
    Notification.SourceID = Jobs.XRecID
    and Notification.UserID = @ParamUserID
    and Notification.SourceType = 'J',
  SBTask Tasks,
  SBTaskAcc AccessRights,
  [dbo].SBFullAccessRights AccessRightsView (READCOMMITTED)
where
  Tasks.XRecID = Jobs.TaskID
  and (AccessRights.TaskID = IsNull(Tasks.MainTaskID, Tasks.XRecID))
  and ((AccessRights.SessionKeyPluginName is null) or (AccessRights.AccountID = @ParamUserID))
  and Jobs.Executor = AccessRightsView.UserOrGroupID
  and AccessRightsView.UserID = @ParamUserID
  and Notification.SuspendTime <= GETDATE()
            
union all select distinct top (10001) 
  2 as ObjectKind,
  'T' as NotifObjectKind,
  Notification.XRecID as XRecID,
  Tasks.XRecID as SourceId,
  Tasks.Subject as WrkSubject,
  Notification.SuspendTime as SuspendTime,
  Notification.SourceType as SourceType, 
  Notification.UserID as UserID
from
  SBTask Tasks
  left join [dbo].SBMarkPerfomance Statuses on
    Statuses.SourceID = Tasks.XRecID
    and Statuses.UserID = @ParamUserID
    and Statuses.SourceType = 'T'
  join dbo.SBNotification Notification on
    Notification.SourceID = Tasks.XRecID
    and Notification.UserID = @ParamUserID
    and Notification.SourceType = 'T',
  SBTaskAcc AccessRights,
  [dbo].SBFullAccessRights AccessRightsView (READCOMMITTED)
where
  (AccessRights.TaskID = IsNull(Tasks.MainTaskID, Tasks.XRecID))
  and ((AccessRights.SessionKeyPluginName is null) or (AccessRights.AccountID = @ParamUserID))
  and Tasks.Author = AccessRightsView.UserOrGroupID
  and AccessRightsView.UserID = @ParamUserID
  and Notification.SuspendTime <= GETDATE()
              ";
            }
            else
            {
                    // AND binds tighter than OR, so each WHERE clause has two alternatives. The
                    // first requires Tasks.EncodeType = 'Н'. The second instead requires
                    // AccessRights.AccountID to equal the user. A null SuspendTime is replaced by
                    // a time one month ahead, so such rows never qualify.
                    SQL =
                  @"SELECT     DISTINCT 3 AS ObjectKind, Jobs.Kind AS NotifObjectKind, SuspendStatus.XRecID, Jobs.XRecID AS SourceId, 
                    Jobs.Subject AS WrkSubject, SuspendStatus.SuspendTime, SuspendStatus.SourceType, SuspendStatus.UserID
FROM         dbo.SBTask AS Tasks INNER JOIN
                      dbo.SBTaskJob AS Jobs ON Tasks.XRecID = Jobs.TaskID INNER JOIN
                      dbo.SBTaskAcc AS AccessRights ON AccessRights.TaskID = ISNULL(Tasks.MainTaskID, Tasks.XRecID) INNER JOIN
                      dbo.SBMarkPerfomance AS SuspendStatus ON SuspendStatus.SourceID = Jobs.XRecID INNER JOIN
                      dbo.SBFullAccessRights AS FullRights WITH (READCOMMITTED) ON Jobs.Executor = FullRights.UserOrGroupID
WHERE     (Tasks.EncodeType = 'Н') AND (FullRights.UserID =  @ParamUserID) AND (SuspendStatus.UserID = @ParamUserID) AND (SuspendStatus.SourceType = 'J') 
                      AND (SuspendStatus.Status = 'S') 
                      AND (ISNULL(SuspendStatus.SuspendTime, DATEADD(mm, 1, GETDATE())) <= GETDATE()) 
                      OR                          (FullRights.UserID =  @ParamUserID) 
                      AND (SuspendStatus.UserID = @ParamUserID) 
                      AND (SuspendStatus.SourceType = 'J') 
                      AND (SuspendStatus.Status = 'S') 
                      AND (ISNULL(SuspendStatus.SuspendTime, 
                      DATEADD(mm, 1, GETDATE())) <= GETDATE()) 
                      AND (AccessRights.AccountID = @ParamUserID)
UNION ALL
SELECT     DISTINCT 2 AS ObjectKind, 'T' AS NotifObjectKind, SuspendStatus.XRecID, Tasks.XRecID AS SourceId, Tasks.Subject AS WrkSubject, 
                      SuspendStatus.SuspendTime, SuspendStatus.SourceType, SuspendStatus.UserID
FROM         dbo.SBTask AS Tasks 
                      INNER JOIN dbo.SBTaskAcc AS AccessRights ON AccessRights.TaskID = ISNULL(Tasks.MainTaskID, Tasks.XRecID) 
                      INNER JOIN dbo.SBMarkPerfomance AS SuspendStatus ON SuspendStatus.SourceID = Tasks.XRecID 
                      INNER JOIN dbo.SBFullAccessRights AS FullRights WITH (READCOMMITTED) ON Tasks.Author = FullRights.UserOrGroupID
WHERE        (Tasks.EncodeType = 'Н') 
                      AND (FullRights.UserID =  @ParamUserID) 
                      AND (SuspendStatus.UserID = @ParamUserID) 
                      AND (SuspendStatus.SourceType = 'T') 
                      AND (SuspendStatus.Status = 'S') 
                      AND (ISNULL(SuspendStatus.SuspendTime, DATEADD(mm, 1, GETDATE())) <= GETDATE()) 
                      OR                          (FullRights.UserID =  @ParamUserID) 
                      AND (SuspendStatus.UserID = @ParamUserID) 
                      AND (SuspendStatus.SourceType = 'T') 
                      AND (SuspendStatus.Status = 'S') 
                      AND (ISNULL(SuspendStatus.SuspendTime, 
                      DATEADD(mm, 1, GETDATE())) <= GETDATE()) 
                      AND (AccessRights.AccountID = @ParamUserID)";
            }

            try
            {                
                SqlCommand Comm = new SqlCommand(SQL, Connection);
                // The parameter is created with the enum as its initial value, then its Value is
                // replaced by UserID.
                Comm.Parameters.AddWithValue("@ParamUserID", DbType.Int32).Value = UserID;
                SqlDataAdapter adap = new SqlDataAdapter(Comm);                
                // Fill opens a closed connection itself and closes it again afterwards, so the
                // caller's connection state is unchanged.
                adap.Fill(Result);

            }
            catch (Exception e)
            {
                // The message is a fixed prefix, a line break, then the exception text.
                _LastError = string.Format("Ошибка при получении данных!\r\n{0}", e.Message);
                Result = null;
            }

            return Result;
        }

        /// <summary>
        /// Sets a new SuspendTime on one notification record, identified by its XRecID. It returns
        /// false with LastError set on failure.
        /// </summary>
        public bool UpdateNotificationDate(SqlConnection Connection, int NotifID, DateTime SetDate)
        {
            bool Result = true;

            string SQL = string.Empty;

            // This is the same 7.16 threshold as the read query, so the row updated here lives in
            // the table that query read it from.
            if ((_NumClientVersion[0] > 7) || ((_NumClientVersion[0] == 7) && (_NumClientVersion[1] >= 16)))
            {
                SQL = @"update SBNotification set SuspendTime = @SetDate where XRecID = @NotifID";
            }
            else
            {
                SQL = @"UPDATE SBMarkPerfomance SET SuspendTime = @SetDate where XRecID = @NotifID";
            }
            try
            {
                SqlCommand Comm = new SqlCommand(SQL, Connection);
                Comm.Parameters.AddWithValue("@NotifID", DbType.Int32).Value = NotifID;
                Comm.Parameters.Add("@SetDate", SqlDbType.DateTime).Value = SetDate;
                // A closed connection is opened here and left open on return, because
                // ExecuteNonQuery, unlike Fill, needs an open connection.
                if (Connection.State == ConnectionState.Closed)
                {
                    Connection.Open();
                }
                // Success depends only on the absence of an exception, so an ID that matches no
                // row still returns true.
                Comm.ExecuteNonQuery();

            }
            catch (Exception e)
            {
                _LastError = string.Format("Ошибка при получении данных!\r\n{0}", e.Message);
                Result = false;
            }

            return Result;            
        }

        /// <summary>
        /// Removes a notification row and then its entry in SCGlobalIDCorrespondence, as two
        /// separate commands. If either one throws, the method returns false at once.
        /// </summary>
        public bool DeleteNotification(SqlConnection Connection, int NotifID)
        {
            bool Result = true;
            
            string SQL = string.Empty;

            // The row deleted is chosen by the same version rule as the read and update methods.
            if ((_NumClientVersion[0] > 7) || ((_NumClientVersion[0] == 7) && (_NumClientVersion[1] >= 16)))
            {
                SQL = "delete from SBNotification where XRecID = @NotifID";
            }
            else
            {
                SQL = "delete from SBMarkPerfomance where XRecID = @NotifID";
            }
            try
            {
                SqlCommand Comm = new SqlCommand(SQL, Connection);
                Comm.Parameters.AddWithValue("@NotifID", DbType.Int32).Value = NotifID;
                if (Connection.State == ConnectionState.Closed)
                {
                    Connection.Open();
                }
                Comm.ExecuteNonQuery();

            }
            catch (Exception e)
            {
                _LastError = string.Format("Ошибка при получении данных!\r\n{0}", e.Message);
                // This return skips the second delete, so the correspondence row is removed only
                // after the first delete has succeeded.
                return false;
            }

            // The match uses the notification's XRecID as LocalID, together with fixed
            // ComponentType and ComponentCode values.
            SQL = "delete from SCGlobalIDCorrespondence where LocalID = @NotifID and ComponentType = 1 and ComponentCode = 'ПОЛЬЗОВАТЕЛЬСКИЕ_СТАТУСЫ'";
            try
            {
                SqlCommand Comm = new SqlCommand(SQL, Connection);
                Comm.Parameters.AddWithValue("@NotifID", DbType.Int32).Value = NotifID;
                // This command does not check or open the connection, because it relies on the
                // first delete having left it open.
                Comm.ExecuteNonQuery();

            }
            catch (Exception e)
            {
                _LastError = string.Format("Ошибка при получении данных!\r\n{0}", e.Message);
                return false;
            }

            // Result is never changed in this method, so reaching this point always returns true.
            return Result;            
        }
    }
}
