/*
 * Fetches the connection parameters of a DIRECTUM session into an EntryParams value, using the
 * connection data and authentication mode chosen by the constructors. GetEntryParams opens the
 * session with the inherited GetSBRteApplication and reads properties of the returned COM objects
 * through late-bound InvokeMember calls. It then closes the session with CloseSBRteApplication.
 * The inherited _LastError field carries state between stages: each stage runs only while it is
 * still empty. A non-empty value makes the method return null, and the caller reads the reason
 * from LastError.
 */
using System;
using System.Reflection;

namespace BrivaVio
{
    /// <summary>
    /// Класс входа в приложение DIRECTUM.
    /// <para>
    /// Содержит методы получения входных параметров подключения, в том числе и определяет ключ пользователя в справочнике Сотрудники. Для получения данных о подключении необходимо создание экземпляра класса на основе данных для подключения. Параметры подключения имеют перегрузки в соответствии с возможным вариантом подключения.
    /// </para>
    /// </summary>
    /// <remarks>
    ///  Обязательно закрытие подключения к базе данных DIRECTUM.
    /// </remarks>
    /// <seealso cref="EntryParams"/>
    public class EntryPoint : DirConnection
    {
        /// <summary>
        /// Инициализация экземпляра класса EntryPoint с интегрированной аутентификацией.
        /// </summary>
        /// <param name="ServerName">
        /// Имя сервера СУБД.
        /// </param>
        /// <param name="DataBase">
        /// Имя базы данных.
        /// </param>
        public EntryPoint(string ServerName, string DataBase)
            : base(ServerName, DataBase, "", true)
        {
        }

        /// <summary>
        /// Инициализация экземпляра класса EntryPoint с аутентификацией в DIRECTUM.
        /// </summary>
        /// <param name="ServerName">
        /// Имя сервера СУБД.
        /// </param>
        /// <param name="DataBase">
        /// Имя базы данных.
        /// </param>
        /// <param name="UsrName">
        /// Имя пользователя.
        /// </param>
        public EntryPoint(string ServerName, string DataBase, string UsrName)
            : base(ServerName, DataBase, UsrName, false)
        {
        }

        /// <summary>
        /// Инициализация экземпляра класса EntryPoint.
        /// </summary>
        /// <param name="ServerName">
        /// Имя сервера СУБД.
        /// </param>
        /// <param name="DataBase">
        /// Имя базы данных.
        /// </param>
        /// <param name="IntAuth">
        /// Признак использования интегрированной аутентификации.
        /// </param>
        /// <param name="UsrName">
        /// Имя пользователя.
        /// </param>
        public EntryPoint(string ServerName, string DataBase, bool IntAuth, string UsrName)
            : base(ServerName, DataBase, UsrName, IntAuth)
        {
        }

        /// <summary>
        /// Получение параметров подключения.
        /// </summary>
        /// <param name="UsrPassword">
        /// Пароль пользователя.
        /// </param>
        /// <returns>
        /// Параметры подключения - Nothing, если возникли ошибки подключения или вызова методов во время исполнения.
        /// </returns>
        /// <remarks>
        /// Перед вызовом необходимо указать данные для подключения.
        /// <para>
        /// Пароль пользователя не используется для интегрированной аутентификации.
        /// </para>
        /// </remarks>
        /// <seealso cref="EntryParams"/>
        public EntryParams? GetEntryParams(string UsrPassword = "")
        {
            // Обнуление сообщения об ошибке.
            _LastError = string.Empty;

            // EntryParams is a struct filled through its internal setters, so any property not
            // assigned below keeps its default: null for strings and 0 for UserID.
            EntryParams entryParams = new EntryParams();

            // GetSBRteApplication clears _LastError itself and, on failure, returns null with the
            // reason already stored there. Returning here keeps that message, and there is no
            // session object to close.
            object DirectumApp = GetSBRteApplication(UsrPassword);
            if (DirectumApp == null)
            {
                return null;
            }

            // ItemName is reassigned before every late-bound call so that the catch blocks can
            // name the exact step that failed. The handles are declared outside the try so that
            // later stages can reuse them.
            string ItemName = string.Empty;
            object object_conn = null;
            object object_sys_info = null;
            object object_serv_fact = null;
            object object_doc_fact = null;
            object object_user = null;
            string CurrUser = string.Empty;
            // These reads are mandatory and share one try. The first failure skips the rest, and
            // it is reported as a property error under the current ItemName.
            try
            {
                ItemName = "Connection";
                object_conn = DirectumApp.GetType().InvokeMember("Connection", BindingFlags.GetProperty, null, DirectumApp, null);
                ItemName = "Connection.UserName";
                // The connection's user name is kept for the ServiceFactory.GetUserByName lookup
                // further down.
                CurrUser = object_conn.GetType().InvokeMember("UserName", BindingFlags.GetProperty, null, object_conn, null).ToString();

                ItemName = "Connection.SystemInfo";
                object_sys_info = object_conn.GetType().InvokeMember("SystemInfo", BindingFlags.GetProperty, null, object_conn, null);
                ItemName = "Connection.SystemInfo.CorePath";
                entryParams.CorePath = object_sys_info.GetType().InvokeMember("CorePath", BindingFlags.GetProperty, null, object_sys_info, null).ToString();
                ItemName = "ServiceFactory";
                object_serv_fact = DirectumApp.GetType().InvokeMember("ServiceFactory", BindingFlags.GetProperty, null, DirectumApp, null);
                ItemName = "EDocumentFactory";
                object_doc_fact = DirectumApp.GetType().InvokeMember("EDocumentFactory", BindingFlags.GetProperty, null, DirectumApp, null);
            }
            catch (Exception exc)
            {
                _LastError = GenerateErrorMsg(ItemName, ItemTypes.IsProperty, exc);
            }

            string msg = string.Empty;
            // ServerName is read from SystemInfo first, with Connection as the fallback.
            // _LastError is set only if both reads fail.
            if (_LastError == string.Empty)
            {
                ItemName = "Connection.SystemInfo.ServerName";
                try
                {
                    entryParams.ServerName = object_sys_info.GetType().InvokeMember("ServerName", BindingFlags.GetProperty, null, object_sys_info, null).ToString();
                }
                catch (Exception exc)
                {
                    msg = GenerateErrorMsg(ItemName, ItemTypes.IsProperty, exc);
                }
                // A non-empty msg means the first read threw. That includes a
                // NullReferenceException from ToString on a null result, because it is raised
                // inside the same try.
                if (msg != string.Empty)
                {
                    ItemName = "Connection.ServerName";
                    try
                    {
                        entryParams.ServerName = object_conn.GetType().InvokeMember("ServerName", BindingFlags.GetProperty, null, object_conn, null).ToString();
                    }
                    catch (Exception exc)
                    {
                        // The first error is passed as PrevLine, so the final message has both
                        // failures. For example, it reads "Ошибка получения свойства
                        // Connection.SystemInfo.ServerName", then the first exception text, then
                        // the same pair for Connection.ServerName, with each part on its own line.
                        msg = GenerateErrorMsg(ItemName, ItemTypes.IsProperty, exc, msg);
                        _LastError = "Не удалось получить параметр ServerName." + Environment.NewLine + msg;
                    }
                }
            }

            if (_LastError == string.Empty)
            {
                // msg must be cleared here. Otherwise a ServerName error recovered by its fallback
                // would still be non-empty and would trigger the DatabaseName fallback even after
                // a successful read.
                msg = string.Empty;
                ItemName = "Connection.SystemInfo.DatabaseName";
                try
                {
                    // The fallback runs only when this read fails.
                    entryParams.DataBaseName = object_sys_info.GetType().InvokeMember("DatabaseName", BindingFlags.GetProperty, null, object_sys_info, null).ToString();
                }
                catch (Exception exc)
                {
                    msg = GenerateErrorMsg(ItemName, ItemTypes.IsProperty, exc);
                }

                if (msg != string.Empty)
                {
                    ItemName = "Connection.DatabaseName";
                    try
                    {
                        entryParams.DataBaseName = object_conn.GetType().InvokeMember("DatabaseName", BindingFlags.GetProperty, null, object_conn, null).ToString();
                    }
                    catch (Exception exc)
                    {
                        msg = GenerateErrorMsg(ItemName, ItemTypes.IsProperty, exc, msg);
                        _LastError = "Не удалось получить параметр DataBaseName." + Environment.NewLine + msg;
                    }
                }
            }

            if (_LastError == string.Empty)
            {
                // пользователь, выполняющий подключение - свойства обязательные
                object[] args = new object[1];
                // GetUserByName takes one argument, the user name read from the connection.
                args[0] = CurrUser;
                msg = string.Empty;
                ItemName = "ServiceFactory.GetUserByName";
                try
                {
                    object_user = object_serv_fact.GetType().InvokeMember("GetUserByName", BindingFlags.InvokeMethod, null, object_serv_fact, args);
                }
                catch (Exception exc)
                {
                    msg = GenerateErrorMsg(ItemName, ItemTypes.IsMethod, exc);
                }
                // If the lookup by name fails, the user object comes from
                // EDocumentFactory.CurrentUser instead. Only a failure of both sets _LastError.
                if (msg != string.Empty)
                {
                    ItemName = "EDocumentFactory.CurrentUser";
                    try
                    {
                        object_user = object_doc_fact.GetType().InvokeMember("CurrentUser", BindingFlags.GetProperty, null, object_doc_fact, null);
                    }
                    catch (Exception exc)
                    {
                        msg = GenerateErrorMsg(ItemName, ItemTypes.IsProperty, exc, msg);
                        _LastError = "Не удалось получить параметр CurrentUser." + Environment.NewLine + msg;
                    }
                }
            }

            if (_LastError == string.Empty)
            {
                try
                {
                    ItemName = "User.ID";
                    // This is an unboxing cast, so it throws InvalidCastException unless the COM
                    // call returns a boxed int. That exception is caught and reported under
                    // "User.ID".
                    entryParams.UserID = (int)object_user.GetType().InvokeMember("ID", BindingFlags.GetProperty, null, object_user, null);
                    ItemName = "User.FullName";
                    entryParams.UserFullName = object_user.GetType().InvokeMember("FullName", BindingFlags.GetProperty, null, object_user, null).ToString();
                }
                catch (Exception exc)
                {
                    _LastError = GenerateErrorMsg(ItemName, ItemTypes.IsProperty, exc);
                }
            }

            if (_LastError == string.Empty)
            {
                msg = string.Empty;
                ItemName = "EDocumentFactory.StoredEDocumentPath";
                try
                {
                    entryParams.StoredEDocumentPath = object_doc_fact.GetType().InvokeMember("StoredEDocumentPath", BindingFlags.GetProperty, null, object_doc_fact, null).ToString();
                }
                catch (Exception exc) 
                {
                    msg = GenerateErrorMsg(ItemName, ItemTypes.IsProperty, exc);
                }
                // A failed StoredEDocumentPath read is not an error. A path is composed instead,
                // and _LastError stays empty.
                if (msg != string.Empty)
                {
                    // GetTempPath ends with a separator, so with temp "C:\Temp\", server "srv" and
                    // database "db" the result is "C:\Temp\srv\db". The directory is only named
                    // here, not created.
                    entryParams.StoredEDocumentPath = System.IO.Path.GetTempPath() + entryParams.ServerName + @"\" + entryParams.DataBaseName;
                }

                // свойства необязательные
                msg = string.Empty;
                // Errors from the two version reads go into msg, which is never read afterwards. A
                // failure leaves ServerVersion or ClientVersion null and does not affect the
                // result.
                ItemName = "Connection.SystemInfo.ServerVersion";
                try
                {
                    entryParams.ServerVersion = object_sys_info.GetType().InvokeMember("ServerVersion", BindingFlags.GetProperty, null, object_sys_info, null).ToString();
                }
                catch (Exception exc)
                {
                    msg = GenerateErrorMsg(ItemName, ItemTypes.IsProperty, exc);
                }

                msg = string.Empty;
                ItemName = "Connection.SystemInfo.ClientVersion";
                try
                {
                    entryParams.ClientVersion = object_sys_info.GetType().InvokeMember("ClientVersion", BindingFlags.GetProperty, null, object_sys_info, null).ToString();
                }
                catch (Exception exc)
                {
                    msg = GenerateErrorMsg(ItemName, ItemTypes.IsProperty, exc);
                }
            }

            // The session is closed on both the success and the error path once it has been
            // opened. The message returned by CloseSBRteApplication is not used, so a failure
            // while closing changes neither the return value nor LastError.
            CloseSBRteApplication(ref DirectumApp);
            DirectumApp = null;

            // The first collection makes unreferenced objects eligible for finalization,
            // WaitForPendingFinalizers lets their finalizers run, and the second collection
            // reclaims what those finalizers released.
            GC.Collect();
            GC.WaitForPendingFinalizers();
            GC.Collect();

            // The result depends only on _LastError. Optional properties that could not be read
            // still yield a non-null EntryParams.
            if (_LastError == string.Empty)
            {
                return entryParams;
            }
            return null;
        }
    }
}
