namespace BrivaVio
{
    /// <summary>
    /// Входные параметры подключения к DIRECTUM.
    /// </summary>
    /// <remarks>
    /// Структура данных для последующего использования в задачах РРО DIRECTUM.
    /// </remarks>
    public struct EntryParams
    {
        /// <summary>
        /// Рабочий каталог DIRECTUM.
        /// </summary>
        private string _CorePath;

        /// <summary>
        /// Путь к папке хранения электронных документов.
        /// </summary>
        private string _StoredEDocumentPath;

        /// <summary>
        /// Ключ пользователя в справочнике Сотрудники.
        /// </summary>
        private int _UserID;

        /// <summary>
        /// Имя сервера СУБД.
        /// </summary>
        private string _ServerName;

        /// <summary>
        /// Имя базы данных.
        /// </summary>
        private string _DataBaseName;

        /// <summary>
        /// ФИО пользователя, указанного в подключении.
        /// </summary>
        private string _UserFullName;

        /// <summary>
        /// Версия DIRECTUM Server.
        /// </summary>
        private string _ServerVersion;

        /// <summary>
        /// Версия DIRECTUM Client.
        /// </summary>
        private string _ClientVersion;

        /// <summary>
        /// Рабочий каталог DIRECTUM.
        /// </summary>
        public string CorePath
        {
            get { return _CorePath; }
            internal set { _CorePath = value; }
        }

        /// <summary>
        /// Путь к папке хранения электронных документов.
        /// </summary>
        public string StoredEDocumentPath
        {
            get { return _StoredEDocumentPath; }
            internal set { _StoredEDocumentPath = value; }
        }

        /// <summary>
        /// Ключ пользователя в справочнике Сотрудники.
        /// </summary>
        public int UserID
        {
            get { return _UserID; }
            internal set { _UserID = value; }
        }

        /// <summary>
        /// ФИО пользователя, указанного в подключении.
        /// </summary>
        public string UserFullName
        {
            get { return _UserFullName; }
            internal set { _UserFullName = value; }
        }

        /// <summary>
        /// Имя сервера СУБД.
        /// </summary>
        public string ServerName
        {
            get { return _ServerName; }
            internal set { _ServerName = value; }
        }

        /// <summary>
        /// Имя базы данных.
        /// </summary>
        public string DataBaseName
        {
            get { return _DataBaseName; }
            internal set { _DataBaseName = value; }
        }

        /// <summary>
        /// Версия DIRECTUM Server.
        /// </summary>
        public string ServerVersion
        {
            get { return _ServerVersion; }
            internal set { _ServerVersion = value; }
        }

        /// <summary>
        /// Версия DIRECTUM Client.
        /// </summary>
        public string ClientVersion
        {
            get { return _ClientVersion; }
            internal set { _ClientVersion = value; }
        }
    }
}
