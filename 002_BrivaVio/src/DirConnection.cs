using System;
using System.Reflection;

namespace BrivaVio
{
    /// <summary>
    /// Класс подключения к базе данных DIRECTUM.
    /// <para>
    /// Класс является базовым для классов доступа к базе данных DIRECTUM. Содержит данные для подключения, основные методы подключения и закрытия соединения с БД. Содержит данные об ошибке в случае ошибки выполнения методов.
    /// </para>
    /// </summary>
    /// <remarks>
    /// Не создается экземпляр класса.
    /// </remarks>
    /// <seealso cref="EntryPoint"/>
    /// <seealso cref="WorkPoint"/>    
    public class DirConnection
    {
        /// <summary>
        /// Имя сервера СУБД.
        /// </summary>
        internal string _ServerName;

        /// <summary>
        /// Имя базы данных.
        /// </summary>
        internal string _DataBase;

        /// <summary>
        /// Имя пользователя.
        /// </summary>
        internal string _UsrName;

        /// <summary>
        /// Признак использования интегрированной аутентификации.
        /// </summary>
        internal bool _IntAuth;

        /// <summary>
        /// Сообщение об ошибке.
        /// </summary>
        internal string _LastError;

        /// <summary>
        /// Сообщение об ошибке.
        /// </summary>
        /// <remarks>
        /// Только для чтения. Пуста при успешном выполнении.
        /// </remarks>
        public string LastError
        {
            get
            {
                return _LastError;
            }
        }

        /// <summary>
        /// Перечень типов обращения к объектам DIRECTUM.
        /// </summary>
        internal enum ItemTypes
        {
            /// <summary>
            /// Объект.
            /// </summary>
            IsObject,

            /// <summary>
            /// Свойство.
            /// </summary>
            IsProperty,

            /// <summary>
            /// Метод.
            /// </summary>
            IsMethod,
        }

        /// <summary>
        /// Инициализация экземпляра класса DirConnection.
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
        /// <param name="IntAuth">
        /// Признак использования интегрированной аутентификации.
        /// </param>
        public DirConnection(string ServerName, string DataBase, string UsrName, bool IntAuth)
        {
            _ServerName = ServerName;
            _DataBase = DataBase;
            _UsrName = UsrName;
            _IntAuth = IntAuth;

            _LastError = string.Empty;
        }

        /// <summary>
        /// Формирование сообщения об ошибке.
        /// </summary>
        /// <param name="ItemName">
        /// Имя объекта DIRECTUM, который вызвал исключение.
        /// </param>
        /// <param name="ItemType">
        /// Тип объекта DIRECTUM.
        /// </param>
        /// <param name="Exc">
        /// Информация об исключении.
        /// </param>
        /// <param name="PrevLine">
        /// Информация об ошибке из предыдущих вызовов методов.
        /// </param>
        /// <returns>
        /// Сообщение об ошибке.
        /// </returns>
        /// <remarks>
        /// <see cref="ItemTypes"/>
        /// </remarks>
        internal string GenerateErrorMsg(string ItemName, ItemTypes? ItemType = null, Exception Exc = null, string PrevLine = "")
        {
            string msg = string.Empty;

            // Passing an earlier message here chains a fallback failure under the first failure,
            // so the caller sees both attempts.
            if (PrevLine != "" && PrevLine != string.Empty)
            {
                msg = PrevLine + Environment.NewLine;
            }

            if (ItemName != "" && ItemName != string.Empty)
            {
                // With a null ItemType the name is added without a prefix, so callers can pass a
                // complete sentence as ItemName.
                if (ItemType != null)
                {
                    switch (ItemType)
                    {
                        case ItemTypes.IsObject:
                            msg += "Ошибка получения объекта ";
                            break;
                        case ItemTypes.IsProperty:
                            msg += "Ошибка получения свойства ";
                            break;
                        case ItemTypes.IsMethod:
                            msg += "Ошибка вызова метода ";
                            break;
                    }
                }
                msg += ItemName;
            }

            if (Exc != null)
            {
                string st = string.Empty;
                // InvokeMember wraps an exception thrown by the called member in a
                // TargetInvocationException, so the inner message carries the real COM error. Only
                // one level of nesting is unwrapped.
                if (Exc.InnerException != null)
                {
                    st = Exc.InnerException.Message;
                }
                else
                {
                    st = Exc.Message;
                }
                msg += Environment.NewLine + st;
            }

            return msg;
        }

        /// <summary>
        /// Формирование строки подключения.
        /// </summary>
        /// <param name="UsrPassword">
        /// Пароль пользователя.
        /// </param>
        /// <returns>
        /// Строка подключения.
        /// </returns>
        public string GetConnectionString(string UsrPassword = "")
        {
            // With integrated authentication the user name and password are left out. For example,
            // server SRV and database DB give "ServerName=SRV;DBName=DB;IsOSAuth=true".
            string strConnect = string.Format("ServerName={0};DBName={1}", _ServerName, _DataBase);
            if (_IntAuth)
            {
                strConnect += ";IsOSAuth=true";
            }
            else
            {
                // The password is inserted exactly as given. An empty default still produces
                // "Password=;", for example
                // "ServerName=SRV;DBName=DB;UserName=u;Password=;IsOSAuth=false".
                strConnect += string.Format(";UserName={0};Password={1};IsOSAuth=false", _UsrName, UsrPassword);
            }

            return strConnect;
        }

        /// <summary>
        /// Закрытие подключения.
        /// </summary>
        /// <param name="DirectumApp">
        /// Экземпляр объекта подключения.
        /// </param>
        /// <returns>
        /// Сообщение об ошибке.
        /// </returns>
        public string CloseSBRteApplication(ref object DirectumApp)
        {
            if (DirectumApp == null)
            {
                return "";
            }

            string msg = string.Empty;

            object object_conn = null;
            string ItemName = string.Empty;
            ItemTypes? ItemType = null;

            // Slots 0 to 4 hold ServerName, DatabaseName, HostAddress, UserName and SessionID, in
            // that order. Their order is the argument order passed to CloseConnection below.
            string[] PrevData = new string[5];

            // ItemName and ItemType are updated before each call, so the catch block can report
            // which member failed. The first failure skips every later read and the Close call.
            try
            {
                ItemName = "Connection";
                ItemType = ItemTypes.IsProperty;
                object_conn = DirectumApp.GetType().InvokeMember("Connection", BindingFlags.GetProperty, null, DirectumApp, null);

                ItemName = "ServerName";
                ItemType = ItemTypes.IsProperty;
                PrevData[0] = object_conn.GetType().InvokeMember("ServerName", BindingFlags.GetProperty, null, object_conn, null).ToString();

                ItemName = "DatabaseName";
                ItemType = ItemTypes.IsProperty;
                PrevData[1] = object_conn.GetType().InvokeMember("DatabaseName", BindingFlags.GetProperty, null, object_conn, null).ToString();

                ItemName = "HostAddress";
                ItemType = ItemTypes.IsProperty;
                PrevData[2] = object_conn.GetType().InvokeMember("HostAddress", BindingFlags.GetProperty, null, object_conn, null).ToString();

                ItemName = "UserName";
                ItemType = ItemTypes.IsProperty;
                PrevData[3] = object_conn.GetType().InvokeMember("UserName", BindingFlags.GetProperty, null, object_conn, null).ToString();

                ItemName = "SessionID";
                ItemType = ItemTypes.IsProperty;
                PrevData[4] = DirectumApp.GetType().InvokeMember("SessionID", BindingFlags.GetProperty, null, DirectumApp, null).ToString();

                ItemName = "Connection.Close";
                ItemType = ItemTypes.IsMethod;
                object_conn.GetType().InvokeMember("Close", BindingFlags.InvokeMethod, null, object_conn, null);
            }
            catch (Exception exc)
            {
                msg = GenerateErrorMsg(ItemName, ItemType, exc, msg);
            }
            object_conn = null;

            DirectumApp = null;
            // Collect, wait for finalizers, then collect again. This lets finalizers release COM
            // wrappers, and the second pass reclaims whatever those finalizers freed.
            GC.Collect();
            GC.WaitForPendingFinalizers();
            GC.Collect();

            AppDomain WrapperDomain = null;
            object wrapper = null;

            string strLoc = Assembly.GetExecutingAssembly().Location;
            string pth = System.IO.Path.GetDirectoryName(strLoc);

            string pthManagerDll = System.IO.Path.Combine(pth, "SBSessionServerManager.dll");
            pth = System.IO.Path.Combine(pth, "ElriNex.dll");
            // The session manager step runs only when both assemblies sit beside the executing
            // assembly. Otherwise the method returns after the local Close alone.
            if (System.IO.File.Exists(pthManagerDll) && System.IO.File.Exists(pth))
            {
                // A failure here is added to the message, and the domain is still unloaded below.
                try
                {
                    // The wrapper is loaded into a separate AppDomain so that its assemblies are
                    // unloaded together with the domain below.
                    ItemName = "ElriNex.SrvMngWrapper";
                    ItemType = ItemTypes.IsObject;
                    WrapperDomain = AppDomain.CreateDomain("ThisAppDomain");
                    wrapper = WrapperDomain.CreateInstanceFromAndUnwrap(pth,
                        "ElriNex.SrvMngWrapper",
                        false,
                        BindingFlags.Instance | BindingFlags.Public | BindingFlags.CreateInstance,
                        null,
                        null,
                        null,
                        null,
                        null);

                    // The five values captured before Close are passed as the arguments of
                    // CloseConnection.
                    ItemName = "CloseConnection";
                    ItemType = ItemTypes.IsMethod;
                    wrapper.GetType().InvokeMember(
                        "CloseConnection",
                        BindingFlags.InvokeMethod,
                        null,
                        wrapper,
                        PrevData);
                }
                catch (Exception exc)
                {
                    msg = GenerateErrorMsg(ItemName, ItemType, exc, msg);
                }
            }

            // The domain is unloaded only if it was created.
            if (WrapperDomain != null)
            {
                AppDomain.Unload(WrapperDomain);
                WrapperDomain = null;
            }

            GC.Collect();
            GC.WaitForPendingFinalizers();
            GC.Collect();

            return msg;
        }

        /// <summary>
        /// Подключение к базе данных DIRECTUM.
        /// </summary>
        /// <param name="UsrPassword">
        /// Пароль пользователя.
        /// </param>
        /// <returns>
        /// Экземпляр объекта подключения.
        /// </returns>
        public object GetSBRteApplication(string UsrPassword = "")
        {
            _LastError = string.Empty;
            object DirectumApp = null;

            // CreateObject throws when no class has this ProgID, and that failure is reported
            // under the ProgID name.
            try
            {
                DirectumApp = Microsoft.VisualBasic.Interaction.CreateObject("SBRte.Application");
            }
            catch (Exception exc)
            {
                _LastError = GenerateErrorMsg("SBRte.Application", ItemTypes.IsObject, exc);
                return DirectumApp;
            }

            string strConnect = GetConnectionString(UsrPassword);

            object[] args = new object[1];
            args[0] = strConnect;

            int? resultCode = null;
            try
            {
                // Connect returns an integer status. The cast fails inside the try when the result
                // is not an int, and resultCode then stays null.
                resultCode = (int)DirectumApp.GetType().InvokeMember(
                    "Connect",
                    BindingFlags.InvokeMethod,
                    null,
                    DirectumApp,
                    args);
            }
            catch (Exception exc)
            {
                _LastError = GenerateErrorMsg("Connect", ItemTypes.IsMethod, exc);
            }
            finally
            {
                // resultCode is null when Connect threw, so the message set in the catch block is
                // kept. Codes 0 and 2 count as success, and any other code replaces LastError.
                if (resultCode != null)
                {
                    switch (resultCode)
                    {
                        case 2:
                        case 0:
                            break;  // success

                        case 1:
                            _LastError = "Требуется изменение пароля, у пользователя установлен пароль по умолчанию";
                            break;

                        case -3:
                            _LastError = "Неверный пароль или пользователь";
                            break;

                        case -4:
                            _LastError = "Неверное имя сервера";
                            break;

                        case -5:
                            _LastError = "Неверное имя базы данных";
                            break;

                        case -22:
                            _LastError = "Истек срок действия пароля. Необходимо изменить пароль.";
                            break;

                        case -23:
                            _LastError = "Требуется изменение пароля, у пользователя установлен пароль по умолчанию";
                            break;

                        default:
                            _LastError = string.Format("Неизвестная ошибка выполнения метода Connect: код возврата {0}", resultCode.ToString());
                            break;
                    }
                }
            }

            // On any error the half-open application object is dropped and collected, and the
            // caller receives null.
            if (_LastError != string.Empty)
            {
                DirectumApp = null;
                GC.Collect();
                GC.WaitForPendingFinalizers();
                GC.Collect();
                return DirectumApp;
            }

            return DirectumApp;
        }

        /// <summary>
        /// Получение объекта подключения.
        /// </summary>
        /// <param name="DirLogon">
        /// Экземпляр объекта DirLogon.
        /// </param>
        /// <param name="DirObject">
        /// Экземпляр объекта подключения.
        /// </param>
        /// <param name="UsrPassword">
        /// Пароль пользователя.
        /// </param>
        /// <remarks>
        /// Аналогичен вызову GetSBRteApplication
        /// </remarks>
        /// <seealso cref="GetSBRteApplication"/>
        public void GetDirectumApplication(out object DirLogon, out object DirObject, string UsrPassword = "")
        {
            _LastError = string.Empty;

            DirObject = null;
            DirLogon = null;

            if (_LastError == string.Empty)
            {
                try
                {
                    DirLogon = Microsoft.VisualBasic.Interaction.CreateObject("SBLogon.LoginPoint");
                }
                catch (Exception exc)
                {
                    _LastError = GenerateErrorMsg("SBLogon.LoginPoint", ItemTypes.IsObject, exc);
                }
            }

            if (_LastError == string.Empty)
            {
                // This uses the same connection string format as GetSBRteApplication.
                string strConnect = GetConnectionString(UsrPassword);

                object[] args = new object[1];
                args[0] = strConnect;
                try
                {
                    DirObject = DirLogon.GetType().InvokeMember("GetApplication", BindingFlags.InvokeMethod, null, DirLogon, args);
                }
                catch (Exception exc)
                {
                    // ItemType is null here, so the text is used as given and gets no prefix.
                    _LastError = GenerateErrorMsg("Ошибка подключения к DIRECTUM", null, exc);
                }
            }

            if (_LastError != string.Empty)
            {
                DirObject = null;
                DirLogon = null;

                GC.Collect();
                GC.WaitForPendingFinalizers();
                GC.Collect();
            }
        }
    }
}
