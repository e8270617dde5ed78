using System;
using System.Diagnostics;
using System.IO;
using System.Reflection;

namespace BrivaVio
{
    /// <summary>
    /// Класс точки запуска приложения DIRECTUM.
    /// <para>
    /// Содержит методы открытия формы задачи/работы, главного окна, а также получения графического и текстового представлений маршрута по работе или задаче. Для получения данных необходимо создание экземпляра класса на основе данных для подключения. Параметры подключения имеют перегрузки в соответствии с возможным вариантом подключения.
    /// </para>
    /// </summary>
    /// <seealso cref="EntryPoint"/>
    /// <seealso cref="DirConnection"/>
    public class WorkPoint : DirConnection
    {
        /// <summary>
        /// Типы объектов, с которыми можно работать в DIRECTUM.
        /// </summary>
        private enum DirObjectTypes
        {
            /// <summary>
            /// Работа.
            /// </summary>
            Job,

            /// <summary>
            /// Задача.
            /// </summary>
            Task,
        }

        /// <summary>
        /// Инициализация экземпляра класса WorkPoint с интегрированной аутентификацией.
        /// </summary>
        /// <param name="ServerName">
        /// Имя сервера СУБД.
        /// </param>
        /// <param name="DataBase">
        /// Имя базы данных.
        /// </param>
        public WorkPoint(string ServerName, string DataBase)
            : base(ServerName, DataBase, "", true)
        {
        }

        /// <summary>
        /// Инициализация экземпляра класса WorkPoint с аутентификацией в DIRECTUM.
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
        public WorkPoint(string ServerName, string DataBase, string UsrName)
            : base(ServerName, DataBase, UsrName, false)
        {
        }

        /// <summary>
        /// Инициализация экземпляра класса WorkPoint.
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
        public WorkPoint(string ServerName, string DataBase, bool IntAuth, string UsrName)
            : base(ServerName, DataBase, UsrName, IntAuth)
        {
        }

        /// <summary>
        /// Получение названия фабрики и объекта DIRECTUM, в зависимости от типа объекта.
        /// </summary>
        /// <param name="ObjectType">
        /// Тип объекта DIRECTUM.
        /// </param>
        /// <param name="FactoryName">
        /// Название фабрики объекта.
        /// </param>
        /// <param name="ObjectName">
        /// Название объекта.
        /// </param>
        private void GetFactoryNameByType(DirObjectTypes ObjectType, out string FactoryName, out string ObjectName)
        {
            FactoryName = string.Empty;
            ObjectName = string.Empty;

            switch (ObjectType)
            {
                case DirObjectTypes.Job:
                    FactoryName = "JobFactory";
                    ObjectName = "Job";
                    break;

                case DirObjectTypes.Task:
                    FactoryName = "TaskFactory";
                    ObjectName = "Task";
                    break;
            }
        }

        /// <summary>
        /// Заключение значения аргумента командной строки в кавычки.
        /// </summary>
        /// <param name="value">
        /// Значение аргумента.
        /// </param>
        /// <returns>
        /// Значение в кавычках.
        /// </returns>
        private static string QuoteArgument(string value)
        {
            // Wraps the value in double quotes and escapes any embedded quote with a backslash,
            // and null becomes an empty quoted string. For example, a"b becomes "a\"b".
            return "\"" + (value ?? string.Empty).Replace("\"", "\\\"") + "\"";
        }

        /// <summary>
        /// Открытие формы объекта DIRECTUM.
        /// </summary>
        /// <param name="ObjectId">
        /// Ключ объекта в справочнике DIRECTUM.
        /// </param>
        /// <param name="ObjectType">
        /// Тип объекта DIRECTUM.
        /// </param>
        /// <param name="UsrPassword">
        /// Пароль пользователя.
        /// </param>
        /// <returns>
        /// Результат выполнения - True, если нет ошибок.
        /// </returns>
        private bool OpenObjectForm(int ObjectId, DirObjectTypes ObjectType, string UsrPassword = "")
        {
            // Обнуление сообщения об ошибке.
            _LastError = string.Empty;

            // Определение типа объекта.
            string FactoryName = string.Empty;
            string ObjectName = string.Empty;
            GetFactoryNameByType(ObjectType, out FactoryName, out ObjectName);

            // Подключение.
            object DirectumApp = null;
            // удаленное подключение для DirObject при пустом DirLogon ругается
            object DirLogon = null;
            // DirLogon is kept in a local variable for the whole call alongside the application
            // object.
            GetDirectumApplication(out DirLogon, out DirectumApp, UsrPassword);
            if (DirectumApp == null)
            {
                return false;
            }

            // Вызов фабрики объекта.
            string ItemName = string.Empty;
            ItemTypes? ItemType = null;
            object object_factory = null;
            object[] args = new object[1];
            try
            {
                ItemName = FactoryName;
                ItemType = ItemTypes.IsProperty;
                object_factory = DirectumApp.GetType().InvokeMember(FactoryName, BindingFlags.GetProperty, null, DirectumApp, null);

                // Открытие объекта по ключу.
                args[0] = ObjectId;
                ItemName = FactoryName + ".GetObjectByID";
                ItemType = ItemTypes.IsMethod;
                object object_item = object_factory.GetType().InvokeMember("GetObjectByID", BindingFlags.InvokeMethod, null, object_factory, args);

                // открытие формы объекта.
                ItemName = ObjectName + ".Form";
                ItemType = ItemTypes.IsProperty;
                object object_item_form = object_item.GetType().InvokeMember("Form", BindingFlags.GetProperty, null, object_item, null);

                // показ формы.
                ItemName = ObjectName + ".Form.Show";
                ItemType = ItemTypes.IsMethod;
                object_item_form.GetType().InvokeMember("Show", BindingFlags.InvokeMethod, null, object_item_form, null);
            }
            catch (Exception exc)
            {
                // ItemName and ItemType identify the step that was running when the exception was
                // thrown.
                _LastError = GenerateErrorMsg(ItemName, ItemType, exc);
            }
            // Обнуление ссылок на объекты.
            DirectumApp = null;
            DirLogon = null;

            // Сборщик мусора.
            GC.Collect();
            GC.WaitForPendingFinalizers();
            GC.Collect();

            if (_LastError != string.Empty)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Открытие формы работы DIRECTUM.
        /// </summary>
        /// <param name="JobId">
        /// Ключ работы в справочнике DIRECTUM.
        /// </param>
        /// <param name="UsrPassword">
        /// Пароль пользователя.
        /// </param>
        /// <returns>
        /// Результат выполнения - True, если нет ошибок.
        /// </returns>
        public bool OpenJobForm(int JobId, string UsrPassword = "")
        {
            _LastError = string.Empty;
            // OpenObjectForm clears LastError again, so the value after the call reflects only
            // this operation.
            return OpenObjectForm(JobId, DirObjectTypes.Job, UsrPassword);
        }

        /// <summary>
        /// Открытие формы задачи DIRECTUM.
        /// </summary>
        /// <param name="TaskId">
        /// Ключ задачи в справочнике DIRECTUM.
        /// </param>
        /// <param name="UsrPassword">
        /// Пароль пользователя.
        /// </param>
        /// <returns>
        /// Результат выполнения - True, если нет ошибок.
        /// </returns>
        public bool OpenTaskForm(int TaskId, string UsrPassword = "")
        {
            _LastError = string.Empty;
            return OpenObjectForm(TaskId, DirObjectTypes.Task, UsrPassword);
        }

        /// <summary>
        /// Открытие главного окна DIRECTUM.
        /// </summary>
        /// <param name="UsrPassword">
        /// Пароль пользователя.
        /// </param>
        /// <returns>
        /// Результат выполнения - True, если нет ошибок.
        /// </returns>
        public bool OpenMainWindow(string UsrPassword = "")
        {
            _LastError = string.Empty;
            string ItemName = string.Empty;

            // Подключение.
            object DirectumApp = null;
            // удаленное подключение для DirObject при пустом DirLogon ругается
            object DirLogon = null;
            GetDirectumApplication(out DirLogon, out DirectumApp, UsrPassword);
            // GetDirectumApplication has already set LastError at this point.
            if (DirectumApp == null)
            {
                DirectumApp = null;
                DirLogon = null;

                GC.Collect();
                GC.WaitForPendingFinalizers();
                GC.Collect();

                return false;
            }

            string msg = string.Empty;

            // метод пока некорректно работает с аутентификацией Windows
            // запускаем процесс проводника

            string corePath = string.Empty;
            try
            {
                ItemName = "Connection";
                object object_conn = DirectumApp.GetType().InvokeMember("Connection", BindingFlags.GetProperty, null, DirectumApp, null);
                ItemName = "Connection.SystemInfo";
                object object_sys_info = object_conn.GetType().InvokeMember("SystemInfo", BindingFlags.GetProperty, null, object_conn, null);
                ItemName = "Connection.SystemInfo.CorePath";
                corePath = object_sys_info.GetType().InvokeMember("CorePath", BindingFlags.GetProperty, null, object_sys_info, null).ToString();
            }
            catch (Exception exc)
            {
                msg = GenerateErrorMsg(ItemName, ItemTypes.IsProperty, exc, msg);
                _LastError = "Не удалось запустить проводник DIRECTUM." + Environment.NewLine + msg;
            }

            if (_LastError == string.Empty)
            {
                // The launcher is expected directly in the client core folder, and a missing file
                // is reported with its full path.
                corePath = Path.Combine(corePath, "SBLauncher.exe");
                if (!File.Exists(corePath))
                {
                    _LastError = "Не удалось запустить проводник DIRECTUM."
                                 + Environment.NewLine
                                 + msg
                                 + Environment.NewLine
                                 + "Файл " + corePath + " не найден";
                }
                else
                {
                    // Every value is quoted through QuoteArgument, so names containing spaces or
                    // quotes stay one argument each. For example, server SRV and database DB give
                    // -CT=EdmsExplorer -S="SRV" -D="DB".
                    string ProcessArg = "-CT=EdmsExplorer -S=" + QuoteArgument(_ServerName) + " -D=" + QuoteArgument(_DataBase);
                    // This text is used only in the error message below.
                    string NameProcess = corePath + ProcessArg;
                    if (!_IntAuth)
                    {
                        // The password is passed on the launcher command line when OS
                        // authentication is off.
                        ProcessArg = ProcessArg + " -N=" + QuoteArgument(_UsrName) + " -W=" + QuoteArgument(UsrPassword);
                    }
                    else
                    {
                        ProcessArg += " -IsOsAuth=True";
                    }
                    try
                    {
                        // Process.Start returns once the process has started, so a later failure
                        // inside the launcher is not seen here.
                        Process.Start(corePath, ProcessArg);
                    }
                    catch (Exception exc)
                    {
                        msg = GenerateErrorMsg("Ошибка запуска процесса " + NameProcess, null, exc, msg);
                        _LastError = "Не удалось запустить проводник DIRECTUM." + Environment.NewLine + msg;
                    }
                }
            }

            // Обнуление ссылок на объекты.
            DirectumApp = null;
            DirLogon = null;

            // Сборщик мусора.
            GC.Collect();
            GC.WaitForPendingFinalizers();
            GC.Collect();

            if (_LastError != string.Empty)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Получение текстового представление маршрута объекта DIRECTUM.
        /// </summary>
        /// <param name="ObjectId">
        /// Ключ объекта в справочнике DIRECTUM.
        /// </param>
        /// <param name="ObjectType">
        /// Тип объекта DIRECTUM.
        /// </param>
        /// <param name="UsrPassword">
        /// Пароль пользователя.
        /// </param>
        /// <returns>
        /// Текст маршрута объекта - Пустая строка, если возникли ошибки.
        /// </returns>
        private string GetStringObjectTree(int ObjectId, DirObjectTypes ObjectType, string UsrPassword = "")
        {
            string strTree = string.Empty;
            _LastError = string.Empty;

            string FactoryName = string.Empty;
            string ObjectName = string.Empty;
            GetFactoryNameByType(ObjectType, out FactoryName, out ObjectName);

            // Подключение.
            object DirectumApp = null;
            // удаленное подключение для DirObject при пустом DirLogon ругается
            object DirLogon = null;
            GetDirectumApplication(out DirLogon, out DirectumApp, UsrPassword);
            if (DirectumApp == null)
            {
                return string.Empty;
            }

            // вызов фабрики объекта
            string ItemName = string.Empty; ItemTypes? ItemType = null;
            object object_factory = null;
            object[] args_FactMet = new object[1];
            try
            {
                ItemName = FactoryName;
                ItemType = ItemTypes.IsProperty;
                object_factory = DirectumApp.GetType().InvokeMember(FactoryName, BindingFlags.GetProperty, null, DirectumApp, null);

                // открываем объект по ключу
                args_FactMet[0] = ObjectId;
                ItemName = FactoryName + ".GetObjectByID";
                ItemType = ItemTypes.IsMethod;
                object object_item = object_factory.GetType().InvokeMember("GetObjectByID", BindingFlags.InvokeMethod, null, object_factory, args_FactMet);

                // хардкод, т.к. объект не стал наследовать SBTreeCommon
                // получаем текст схемы
                ItemName = ObjectName + ".GetTree";
                ItemType = ItemTypes.IsMethod;
                // ToString on a null result would throw, and that exception is reported under
                // GetTree.
                strTree = object_item.GetType().InvokeMember("GetTree", BindingFlags.InvokeMethod, null, object_item, null).ToString();
            }
            catch (Exception exc)
            {
                _LastError = GenerateErrorMsg(ItemName, ItemType, exc);
            }

            // Обнуление ссылок на объекты.
            DirectumApp = null;
            DirLogon = null;

            // Сборщик мусора.
            GC.Collect();
            GC.WaitForPendingFinalizers();
            GC.Collect();

            // strTree stays empty when any step failed before GetTree returned.
            return strTree;
        }

        /// <summary>
        /// Получение текстового представление маршрута работы DIRECTUM.
        /// </summary>
        /// <param name="JobId">
        /// Ключ работы в справочнике DIRECTUM.
        /// </param>
        /// <param name="UsrPassword">
        /// Пароль пользователя.
        /// </param>
        /// <returns>
        /// Текст маршрута работы - Пустая строка, если возникли ошибки.
        /// </returns>
        public string GetStringJobTree(int JobId, string UsrPassword = "")
        {
            _LastError = string.Empty;
            // The empty string returned on failure cannot be told apart from an empty route
            // without checking LastError.
            return GetStringObjectTree(JobId, DirObjectTypes.Job, UsrPassword);
        }

        /// <summary>
        /// Получение текстового представление маршрута задачи DIRECTUM.
        /// </summary>
        /// <param name="TaskId">
        /// Ключ задачи в справочнике DIRECTUM.
        /// </param>
        /// <param name="UsrPassword">
        /// Пароль пользователя.
        /// </param>
        /// <returns>
        /// Текст маршрута задачи - Пустая строка, если возникли ошибки.
        /// </returns>
        public string GetStringTaskTree(int TaskId, string UsrPassword = "")
        {
            _LastError = string.Empty;
            return GetStringObjectTree(TaskId, DirObjectTypes.Task, UsrPassword);
        }

        /// <summary>
        /// Открытие графического представления маршрута объекта DIRECTUM.
        /// </summary>
        /// <param name="ObjectId">
        /// Ключ объекта в справочнике DIRECTUM.
        /// </param>
        /// <param name="ObjectType">
        /// Тип объекта DIRECTUM.
        /// </param>
        /// <param name="UsrPassword">
        /// Пароль пользователя.
        /// </param>
        /// <returns>
        /// Результат выполнения - True, если нет ошибок.
        /// </returns>
        private bool OpenObjectTree(int ObjectId, DirObjectTypes ObjectType, string UsrPassword = "")
        {
            // Обнуление сообщения об ошибке.
            _LastError = string.Empty;

            // Подключение.
            object DirectumApp = null;
            // удаленное подключение для DirObject при пустом DirLogon ругается
            object DirLogon = null;
            GetDirectumApplication(out DirLogon, out DirectumApp, UsrPassword);
            if (DirectumApp == null)
            {
                return false;
            }

            // паттерн попытки запуска объекта UIntegr.
            object integration = null;

            // Создание экземпляра объекта UIntegr.
            if (_LastError == string.Empty)
            {
                try
                {
                    integration = Microsoft.VisualBasic.Interaction.CreateObject("UnifiedISBuilderIntegrationLibrary.Connect");
                }
                catch (Exception exc)
                {
                    _LastError = GenerateErrorMsg("UnifiedISBuilderIntegrationLibrary.Connect", ItemTypes.IsObject, exc);
                }
            }

            if (_LastError == string.Empty)
            {
                string MethodName = string.Empty;
                // The method name is picked by object type and receives the ID as its only
                // argument.
                switch (ObjectType)
                {
                    case DirObjectTypes.Job:
                        MethodName = "ShowTaskTreeForJob";
                        break;

                    case DirObjectTypes.Task:
                        MethodName = "ShowTaskTreeForTask";
                        break;
                }

                // вызываем метод открытия
                string ItemName = string.Empty;
                ItemTypes? ItemType = null;
                object[] args_UIMet = new object[1];
                try
                {
                    args_UIMet[0] = ObjectId;
                    ItemName = MethodName;
                    ItemType = ItemTypes.IsMethod;
                    integration.GetType().InvokeMember(MethodName, BindingFlags.InvokeMethod, null, integration, args_UIMet);
                }
                catch (Exception exc)
                {
                    _LastError = GenerateErrorMsg(ItemName, ItemType, exc);
                }
            }

            // Обнуление ссылок на объекты.
            integration = null;
            DirectumApp = null;
            DirLogon = null;

            // Сборщик мусора.
            GC.Collect();
            GC.WaitForPendingFinalizers();
            GC.Collect();

            if (_LastError != string.Empty)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Открытие графического представления маршрута работы DIRECTUM.
        /// </summary>
        /// <param name="JobId">
        /// Ключ работы в справочнике DIRECTUM.
        /// </param>
        /// <param name="UsrPassword">
        /// Пароль пользователя.
        /// </param>
        /// <returns>
        /// Результат выполнения - True, если нет ошибок.
        /// </returns>
        public bool OpenJobTree(int JobId, string UsrPassword = "")
        {
            _LastError = string.Empty;
            // OpenObjectTree clears LastError again, and false always comes with a message.
            return OpenObjectTree(JobId, DirObjectTypes.Job, UsrPassword);
        }

        /// <summary>
        /// Открытие графического представления маршрута задачи DIRECTUM.
        /// </summary>
        /// <param name="TaskId">
        /// Ключ задачи в справочнике DIRECTUM.
        /// </param>
        /// <param name="UsrPassword">
        /// Пароль пользователя.
        /// </param>
        /// <returns>
        /// Результат выполнения - True, если нет ошибок.
        /// </returns>
        public bool OpenTaskTree(int TaskId, string UsrPassword = "")
        {
            _LastError = string.Empty;
            return OpenObjectTree(TaskId, DirObjectTypes.Task, UsrPassword);
        }
    }
}
