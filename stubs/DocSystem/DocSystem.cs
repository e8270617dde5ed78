// Stands in for the document system's COM objects (the application with its factories, the login
// point and the route viewer), which are not available here. They sign in to the SQL database named
// in the connection string and read users, jobs, tasks and routes from it.
using System;
using System.Collections.Generic;
using System.Data.Common;
using System.Data.SqlClient;
using System.IO;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.Xml;

namespace DocSystem
{
    /// <summary>
    /// The application object: signs in and hands out the connection and the factories.
    /// </summary>
    [ComVisible(true), ProgId("SBRte.Application")]
    public class RteApplication
    {
        /// <summary>
        /// The last session signed in within this process; the route viewer works in it.
        /// </summary>
        internal static Session Current;

        private Session session;

        /// <summary>
        /// Signs in with "ServerName=..;DBName=..;UserName=..;Password=..;IsOSAuth=..". Returns 0, -3
        /// for a wrong user or password, -4 for a server that cannot be reached, -5 for an unknown
        /// database.
        /// </summary>
        public int Connect(string ConnectionString)
        {
            session = null;
            var parts = new DbConnectionStringBuilder { ConnectionString = ConnectionString };
            var sql = new SqlConnectionStringBuilder { DataSource = Part(parts, "ServerName"), InitialCatalog = Part(parts, "DBName") };
            string user;
            if (string.Equals(Part(parts, "IsOSAuth"), "true", StringComparison.OrdinalIgnoreCase))
            {
                // The database has no Windows sign-in: the OS account must be a user in MBUser, read
                // through the service login from DocSystem.dll.config.
                user = Environment.UserName;
                sql.UserID = Setting("ServiceLogin");
                sql.Password = Setting("ServicePassword");
            }
            else
            {
                user = Part(parts, "UserName");
                sql.UserID = user;
                sql.Password = Part(parts, "Password");
            }
            try
            {
                using (var conn = new SqlConnection(sql.ConnectionString))
                {
                    conn.Open();
                }
            }
            catch (SqlException e)
            {
                return e.Number == 18456 ? -3 : e.Number == 4060 ? -5 : -4;
            }
            var s = new Session(sql, user);
            if (s.User(user) == null)
            {
                return -3;
            }
            session = Current = s;
            return 0;
        }

        public Connection Connection => new Connection(Open());

        public string SessionID => Open().SessionID;

        public ServiceFactory ServiceFactory => new ServiceFactory(Open());

        public EDocumentFactory EDocumentFactory => new EDocumentFactory(Open());

        public ObjectFactory JobFactory => new ObjectFactory(Open(), true);

        public ObjectFactory TaskFactory => new ObjectFactory(Open(), false);

        private Session Open()
        {
            if (session == null || session.Closed)
            {
                throw new InvalidOperationException("Нет подключения к базе данных");
            }
            return session;
        }

        private static string Part(DbConnectionStringBuilder parts, string key)
        {
            return parts.TryGetValue(key, out object value) ? Convert.ToString(value) : string.Empty;
        }

        private static string Setting(string key)
        {
            var settings = new XmlDocument();
            settings.Load(typeof(RteApplication).Assembly.Location + ".config");
            XmlNode node = settings.SelectSingleNode("/configuration/appSettings/add[@key='" + key + "']/@value");
            return node == null ? string.Empty : node.Value;
        }

        /// <summary>
        /// A window with the given text.
        /// </summary>
        internal static Form Window(string title, string text)
        {
            var form = new Form { Text = title, Width = 480, Height = 200 };
            form.Controls.Add(new TextBox { Text = text, Multiline = true, ReadOnly = true, Dock = DockStyle.Fill });
            return form;
        }
    }

    /// <summary>
    /// The login point: gives a signed-in application object.
    /// </summary>
    [ComVisible(true), ProgId("SBLogon.LoginPoint")]
    public class LoginPoint
    {
        public RteApplication GetApplication(string ConnectionString)
        {
            var app = new RteApplication();
            int code = app.Connect(ConnectionString);
            if (code != 0)
            {
                throw new UnauthorizedAccessException("Подключение не выполнено, код " + code);
            }
            return app;
        }
    }

    /// <summary>
    /// The route viewer: shows the route of a job or task of the current session in a window.
    /// </summary>
    [ComVisible(true), ProgId("UnifiedISBuilderIntegrationLibrary.Connect")]
    public class RouteViewer
    {
        public void ShowTaskTreeForJob(int JobID)
        {
            Show(true, JobID);
        }

        public void ShowTaskTreeForTask(int TaskID)
        {
            Show(false, TaskID);
        }

        private static void Show(bool job, int id)
        {
            Session session = RteApplication.Current ?? throw new InvalidOperationException("Нет подключения к базе данных");
            DocObject item = new ObjectFactory(session, job).GetObjectByID(id);
            RteApplication.Window("Маршрут: " + item.Title, item.GetTree()).Show();
        }
    }

    /// <summary>
    /// A signed-in database session.
    /// </summary>
    internal class Session
    {
        internal readonly SqlConnectionStringBuilder Sql;
        internal readonly string UserName;
        internal readonly string SessionID = Guid.NewGuid().ToString("N");
        internal bool Closed;

        internal Session(SqlConnectionStringBuilder sql, string userName)
        {
            Sql = sql;
            UserName = userName;
        }

        internal List<object[]> Query(string text, params object[] args)
        {
            var rows = new List<object[]>();
            using (var conn = new SqlConnection(Sql.ConnectionString))
            using (var cmd = new SqlCommand(text, conn))
            {
                for (int i = 0; i < args.Length; i++)
                {
                    cmd.Parameters.AddWithValue("@p" + i, args[i]);
                }
                conn.Open();
                using (var reader = cmd.ExecuteReader())
                {
                    while (reader.Read())
                    {
                        var row = new object[reader.FieldCount];
                        reader.GetValues(row);
                        rows.Add(row);
                    }
                }
            }
            return rows;
        }

        internal User User(string name)
        {
            List<object[]> rows = Query("SELECT UserID, FullName FROM MBUser WHERE UserName = @p0", name);
            return rows.Count == 0 ? null : new User(Convert.ToInt32(rows[0][0]), Convert.ToString(rows[0][1]));
        }
    }

    public class Connection
    {
        private readonly Session session;

        internal Connection(Session session)
        {
            this.session = session;
        }

        public string UserName => session.UserName;

        public string ServerName => session.Sql.DataSource;

        public string DatabaseName => session.Sql.InitialCatalog;

        public string HostAddress => Environment.MachineName;

        public SystemInfo SystemInfo => new SystemInfo(session);

        public void Close()
        {
            session.Closed = true;
            if (RteApplication.Current == session)
            {
                RteApplication.Current = null;
            }
        }
    }

    public class SystemInfo
    {
        private readonly Session session;

        internal SystemInfo(Session session)
        {
            this.session = session;
        }

        /// <summary>
        /// The client folder: the one holding this library and the launcher.
        /// </summary>
        public string CorePath => Path.GetDirectoryName(typeof(SystemInfo).Assembly.Location);

        public string ServerName => session.Sql.DataSource;

        public string DatabaseName => session.Sql.InitialCatalog;

        public string ServerVersion => typeof(SystemInfo).Assembly.GetName().Version.ToString(2);

        public string ClientVersion => typeof(SystemInfo).Assembly.GetName().Version.ToString(2);
    }

    public class User
    {
        internal User(int id, string fullName)
        {
            ID = id;
            FullName = fullName;
        }

        public int ID { get; }

        public string FullName { get; }
    }

    public class ServiceFactory
    {
        private readonly Session session;

        internal ServiceFactory(Session session)
        {
            this.session = session;
        }

        public User GetUserByName(string UserName)
        {
            return session.User(UserName) ?? throw new ArgumentException("Пользователь " + UserName + " не найден");
        }
    }

    public class EDocumentFactory
    {
        private readonly Session session;

        internal EDocumentFactory(Session session)
        {
            this.session = session;
        }

        /// <summary>
        /// The user's folder for stored documents, made when missing.
        /// </summary>
        public string StoredEDocumentPath =>
            Directory.CreateDirectory(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "EDocuments", session.UserName)).FullName;

        public User CurrentUser => new ServiceFactory(session).GetUserByName(session.UserName);
    }

    /// <summary>
    /// The job factory (SBTaskJob) or the task factory (SBTask).
    /// </summary>
    public class ObjectFactory
    {
        private readonly Session session;
        private readonly bool jobs;

        internal ObjectFactory(Session session, bool jobs)
        {
            this.session = session;
            this.jobs = jobs;
        }

        public DocObject GetObjectByID(int ID)
        {
            List<object[]> rows = jobs
                ? session.Query("SELECT Subject, TaskID FROM SBTaskJob WHERE XRecID = @p0", ID)
                : session.Query("SELECT Subject, XRecID FROM SBTask WHERE XRecID = @p0", ID);
            if (rows.Count == 0)
            {
                throw new ArgumentException(string.Format(jobs ? "Работа {0} не найдена" : "Задача {0} не найдена", ID));
            }
            return new DocObject(session, (jobs ? "Работа " : "Задача ") + ID, Convert.ToString(rows[0][0]), Convert.ToInt32(rows[0][1]));
        }
    }

    /// <summary>
    /// A job or task: its form and its route (the route of its task).
    /// </summary>
    public class DocObject
    {
        private readonly Session session;
        private readonly string subject;
        private readonly int taskId;

        internal DocObject(Session session, string title, string subject, int taskId)
        {
            this.session = session;
            Title = title;
            this.subject = subject;
            this.taskId = taskId;
        }

        internal string Title { get; }

        public Form Form => RteApplication.Window(Title, subject);

        public string GetTree()
        {
            List<object[]> rows = session.Query("SELECT Route FROM SBTask WHERE XRecID = @p0", taskId);
            return rows.Count == 0 ? string.Empty : Convert.ToString(rows[0][0]);
        }
    }
}
