/*
 * Applies schema scripts left in a shared application-data folder to the database reached through
 * a PeldaLinHelper. VerifyDatabase reads lorvilio.sql once and hands the whole text to three
 * passes, each of which pulls out one kind of statement by its keyword. The table pass also
 * rereads the same file through GetDefaultFieldValue, once per column, to find column defaults.
 * Any sp_*.sql files and extrasql.sql are then run and deleted. Statements are rebuilt by cutting
 * strings, and for MySQL logins the SQL Server brackets, types and defaults are rewritten; failed
 * statements are read from LastDataError and skipped, while parse errors throw out of
 * VerifyDatabase.
 */
using System;
using System.Windows.Forms;
using System.Data.OleDb;
using System.Text.RegularExpressions;
using System.IO;
using System.Data.Sql;
using PeldaLin;

namespace LorviLio.Classes
{
    /// <summary>
    /// The upgrade methods keep no state of their own between calls. They read every script from
    /// CommonDataPath and set CommandTimeOut on the helper they are given.
    /// </summary>
    public class Database
    {
        
        /// <summary>
        /// Static so the instance field initializers below can build on it. It names a product
        /// folder under the machine-wide application-data directory, which is the only place the
        /// script files are looked for.
        /// </summary>
        public static string CommonDataPath = Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), "Contoso Utilities\\" + Application.ProductName + "");
        public string ApplicationPath = Application.StartupPath;
        public string TempPath = Path.Combine(CommonDataPath, "Temp");
        /// <summary>
        /// A Database folder beside the executable, separate from CommonDataPath, where the scripts
        /// are read.
        /// </summary>
        public string DataPath = Path.Combine(Application.StartupPath, "Database");
        
      
        #region createDatabase

        public void VerifyDatabase(PeldaLinHelper data)
        {
            VerifyDatabase(data, "CREATE TABLE", "ALTER TABLE");
        }

        /// <summary>
        /// Order is lorvilio.sql (tables, then nonclustered, then clustered indexes), then
        /// sp_*.sql, then extrasql.sql. Any exception is rethrown; one from the lorvilio passes
        /// leaves lorvilio.sql in place for the next run.
        /// </summary>
        public void VerifyDatabase(PeldaLinHelper data, string StartAt, string EndAt)
        {
            try
            {
                //check for mssql updates
                if (File.Exists(Path.Combine(CommonDataPath, "lorvilio.sql")))
                {
                    // The script is read into memory once. Strings are immutable, so each pass can
                    // cut up its own parameter and the next pass still sees the full text.
                    StreamReader objReader = new StreamReader(File.Open(Path.Combine(CommonDataPath, "lorvilio.sql"), FileMode.Open, FileAccess.Read));
                    string strText = null;
                    strText = objReader.ReadToEnd();
                    objReader.Close();

                    try
                    {
                        // Tables and their columns go first because the index statements that
                        // follow name those tables and columns.
                        CreateNewTables(data, strText);
                        CreateNewIndexes(data, strText);
                        CreateNewClusteredIndexes(data, strText);
                    }
                    catch (Exception)
                    {
                        throw;
                    }
                    //delete file normal
                    string tempFile = Path.Combine(CommonDataPath, "lorvilio.sql");
                    // File.Delete throws on a read-only file, so the attribute is reset first. The
                    // script is deleted only when every pass ran.
                    File.SetAttributes(tempFile, FileAttributes.Normal);
                    File.Delete(tempFile);
                }

                //check for verified stored procs
                string[] filenames = Directory.GetFiles(CommonDataPath, "sp_*.sql");

                // GetFiles is run here only to test for a match; CreateNewStoredProcs lists the
                // folder again itself. Procedures and extrasql.sql run whether or not lorvilio.sql
                // was present.
                if (filenames.Length > 0)
                {
                    CreateNewStoredProcs(data);
                }

                //check for extra sql files
                if (File.Exists(Path.Combine(CommonDataPath, "extrasql.sql")))
                {
                    // Runs last, after tables and procedures are in place. An exception in an
                    // earlier step skips it and leaves extrasql.sql on disk.
                    CreateExtraSQL(data);
                }

            }
            catch (Exception ex)
            {
                throw (ex);
            }
        }

        /// <summary>
        /// Returns the default expression for a column from the "ALTER TABLE [Table] ... DEFAULT"
        /// lines of lorvilio.sql, or null when no such line names both the table and the field.
        /// The field is matched as a substring, and the first matching line wins.
        /// </summary>
        string GetDefaultFieldValue(string TableName, string FieldName)
        {
            try
            {
                // The file is reread on every call, which means once per column from
                // CreateNewTables, because no parsed copy is kept.
                StreamReader objReader = new StreamReader(File.Open(Path.Combine(CommonDataPath, "lorvilio.sql"), FileMode.Open, FileAccess.Read, FileShare.Read));
                string strText = null;
                string startChar = "ALTER TABLE [" + TableName + "]";
                string endChar = "GO";
                
                strText = objReader.ReadToEnd();
                objReader.Close();

                // A table without an "ALTER TABLE [name]" line has no defaults.
                if (strText.IndexOf(startChar) == -1)
                    return null;
                // The search area runs from this table's first ALTER line to the last "GO" in the
                // file, so later ALTER lines for the same table are included. If no "GO" follows,
                // LastIndexOf gives -1 and Substring throws, and the exception reaches the caller.
                strText = strText.Substring(strText.IndexOf(startChar));

                strText = strText.Substring(0, strText.LastIndexOf(endChar));

                // Only CRLF separates lines here, so a file with bare LF endings comes through as
                // one long line.
                string[] lines = Regex.Split(strText, "\r\n");
                for (int i = 0; i <= lines.Length - 1; i++)
                {
                    lines[i] = lines[i].Trim();
                    // FieldName arrives from CreateNewTables still in brackets, for example
                    // "[Status]". Even though the test is a plain substring search, "[StatusCode]"
                    // therefore does not match it.
                    if (lines[i].IndexOf(startChar) != -1 & lines[i].IndexOf(FieldName) != -1 & lines[i].IndexOf("DEFAULT") != -1)
                    {
                        // Worked example: "ALTER TABLE [Orders] ADD CONSTRAINT [DF_Orders_Status]
                        // DEFAULT ((0)) FOR [Status]" yields "(0)", because the cut starts after
                        // the first "(" and stops before the last ")" on the line. "DEFAULT
                        // (getdate())" yields "getdate()". A line without DEFAULT, such as a
                        // foreign key, is passed over.
                        strText = lines[i].Substring(lines[i].IndexOf("DEFAULT"));
                        strText = strText.Substring(strText.IndexOf("(") + 1);
                        strText = strText.Substring(0, strText.LastIndexOf(")"));
                        return strText;
                    } 
                }
                return null;
            }
            catch (Exception ex)
            {
                throw (ex);
            }

        }

        private bool VerifyTable(PeldaLinHelper data, string TableName)
        {
            try
            {
                // Existence is inferred from whether the helper reports the probe query as
                // successful. Any exception also gives false, so a missing table and a failed
                // connection are not told apart.
                string query = "SELECT TOP 1 * FROM " + TableName;
                if (data.ExecuteNonQuery(data.GetConnectionString(), query))
                {
                    return true;
                }
                return false;
            }
            catch
            {
                return false;
            }
        }

        private bool VerifyField(PeldaLinHelper data, string TableName, string FieldName)
        {
            try
            {
                // The same probe as VerifyTable, narrowed to one column. It decides between adding
                // the column and reapplying its default in CreateNewTables.
                string query = "SELECT TOP 1 " + FieldName + " FROM " + TableName;
                if (data.ExecuteNonQuery(data.GetConnectionString(), query))
                {
                    return true;
                }
                return false;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Creates the tables scripted in lorvilio.sql, then walks every column of each scripted
        /// table. A missing column is added; an existing column that the script gives a default
        /// gets that default reapplied. The text is cut by position, so it expects the layout of a
        /// generated script: columns separated by a comma, a line break and a tab, and each
        /// statement ended by GO.
        /// </summary>
        private void CreateNewTables(PeldaLinHelper data, string strText)
        {
            // The timeout is set on the helper passed in, so it applies to every statement this
            // pass sends through it.
            data.CommandTimeOut = 180;
            string cs = data.GetConnectionString();

            string[] createTables = new string[0];

            string createTable = "CREATE TABLE";

            // Line breaks and tabs become spaces so each statement sits on one line. The column
            // parser below depends on the resulting spacing: ",\r\n\t[Name]" becomes ",  [Name]",
            // with two spaces after the comma.
            strText = strText.Replace("\r\n", " ");
            strText = strText.Replace("\t", " ");

            while (strText.Contains(createTable))
            {
                // Grows the array by one. GetUpperBound(0) is -1 on the empty array, so the first
                // pass resizes it to length 1 and the next to 2.
                Array.Resize(ref createTables, createTables.GetUpperBound(0) + 2);
                int startPos = strText.IndexOf(createTable);
                strText = strText.Substring(startPos).Trim();
                // The statement runs up to the first "GO" after it, less the space before that
                // "GO". Any "GO" inside the statement text ends it early, and when none is found
                // IndexOf gives -1 and Substring throws.
                int endPos = strText.IndexOf("GO") - 1;
                //create the table
                createTables[createTables.GetUpperBound(0)] = strText.Substring(0, endPos).Trim();
                //remove the create table command
                strText = strText.Substring(endPos);
            }

            //create the tables
            for (int i = 0; i <= createTables.GetUpperBound(0); i++)
            {
                // Results are not checked here. Columns of tables that already existed are handled
                // by the per-column pass that follows.
                data.ExecuteNonQuery(cs, createTables[i]);
            }

            //loop thru each table
            for (int i = 0; i <= createTables.GetUpperBound(0); i++)
            {
                //changed:20080126:Added for ALTER TABLE support:BEGIN
                int isDateField = 0;
                // The first bracketed name is taken as the table name, so "CREATE TABLE [Orders] (
                // [Id] ..." gives "Orders". isDateField above counts, per table, the date columns
                // that have a default.
                string TableName = createTables[i].Substring(createTables[i].IndexOf("[") + 1).Trim();
                TableName = TableName.Substring(0, TableName.IndexOf("]")).Trim();
                //changed:20080126:Added for ALTER TABLE support:END
                string FieldDef = createTables[i].Substring(createTables[i].IndexOf("( ") + 2).Trim();
                // The column list runs from the first "( " to the first " )".
                FieldDef = FieldDef.Substring(0, FieldDef.IndexOf(" )")).Trim();
                // Order matters: the two-space column separator must become ";" before
                // single-space commas become "|". Example: "[Id] [int] NOT NULL,  [Price]
                // [decimal](18, 2) NULL" turns into "[Id] [int] NOT_NULL;[Price] [decimal](18|2)
                // NULL".
                FieldDef = FieldDef.Replace(",  ", ";");
                FieldDef = FieldDef.Replace(", ", "|");
                FieldDef = FieldDef.Replace("NOT NULL", "NOT_NULL");
                string[] Fields = new string[0];

                Fields = FieldDef.Split(';');

                for (int x = 0; x <= Fields.GetUpperBound(0); x++)
                {
                    // Splitting on single spaces gives the name, type and nullability in slots 0,
                    // 1 and 2. A column with fewer than three tokens makes the indexing throw,
                    // which aborts the run and leaves lorvilio.sql on disk.
                    string[] fieldInfo = Fields[x].Trim().Split(' ');
                    string fieldname = fieldInfo[0];
                    string fieldtype = fieldInfo[1];
                    string fieldlength = "";
                    // Turns NOT_NULL back into "NOT NULL"; a plain "NULL" passes through
                    // unchanged.
                    string fieldnull = fieldInfo[2].Replace("_", " ");

                    if (fieldtype.Contains("("))
                    {
                        // Example: "[decimal](18|2)" gives the length "18, 2" and the type
                        // "[decimal]". The brackets around the type stay unless the MySQL case
                        // below strips them.
                        fieldlength = fieldtype.Substring(fieldtype.IndexOf("(") + 1);
                        fieldlength = fieldlength.Substring(0, fieldlength.IndexOf(")"));
                        fieldlength = fieldlength.Replace("|", ", ");
                        fieldtype = fieldtype.Substring(0, fieldtype.IndexOf("("));
                    }

                    // changed:20080126:Added for ALTER table support:BEGIN
                    // tablename = table
                    // fieldname = column
                    string fielddefault = GetDefaultFieldValue(TableName, fieldname);
                    // changed:20080126:Added for ALTER table support:END


                    string sql = "";

                    // Only MySQL names change here. Brackets are removed from the name and the
                    // type, so the type comparisons below see plain words such as "image" and
                    // "money".
                    switch (data.LoginInfo.DatabaseType)
                    {
                        case PeldaLinHelper.eDataBaseType.MYSQL:
                            fieldname = fieldname.Replace("[", "");
                            fieldname = fieldname.Replace("]", "");
                            fieldtype = fieldtype.Replace("[", "");
                            fieldtype = fieldtype.Replace("]", "");
                            break;
                    }

                    // The length is wrapped again only now, so "18, 2" becomes "(18, 2)" and is
                    // appended directly after the type.
                    if (!string.IsNullOrEmpty(fieldlength)) fieldlength = "(" + fieldlength + ")";

                    // Checked for every column. For MySQL, the first column to reach this point
                    // creates the table holding that column alone. The table then exists for the
                    // remaining columns, and this column counts as present in the field test
                    // below. Only the MySQL case sets sql here.
                    if (!VerifyTable(data, TableName))
                    {
                        switch (data.LoginInfo.DatabaseType)
                        {
                            case PeldaLinHelper.eDataBaseType.MYSQL:
                                sql = "CREATE TABLE " + TableName + " (" + fieldname + " " + fieldtype + fieldlength + " " + fieldnull + ")";
                                break;
                        }
                        bool b = data.ExecuteNonQuery(data.GetConnectionString(), sql);
                        if (!b)
                        {
                            string a = data.LastDataError.Message.ToString();
                        }
                    }
                    // Counted before the column test, so the first dated column with a default in
                    // each table sees 1. In the MySQL branches, given two getdate columns, the
                    // first becomes a NOW() timestamp and the second a datetime with a fixed 1900
                    // default.
                    if (fieldtype.Contains("date") & !string.IsNullOrEmpty(fielddefault))
                    {
                        isDateField += 1;
                    }

                    string dateDefault = "";
                    if (!VerifyField(data, TableName, fieldname))
                    {
                        switch (data.LoginInfo.DatabaseType)
                        {
                            case PeldaLinHelper.eDataBaseType.MYSQL:
                                // A column without a default has none to strip.
                                fielddefault = (fielddefault ?? "").Replace("(", "");
                                fielddefault = fielddefault.Replace(")", "");
                                // Any date type becomes timestamp. A "getdate()" default has
                                // already been reduced to "getdate" by the stripping above, and
                                // isDateField decides how it is mapped.
                                if (fieldtype.Contains("date"))
                                {
                                    fieldtype = "timestamp";
                                    if (fielddefault.ToLower() == "getdate")
                                    {
                                        if (isDateField == 1)
                                        {
                                            fielddefault = "NOW()";
                                            // dateDefault holds the run's local time, so the
                                            // UPDATE after the ADD can replace zero dates in the
                                            // table with it.
                                            dateDefault = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss");
                                        }
                                        else
                                        {
                                            fieldtype = "datetime";
                                            fielddefault = "'1900-01-01 00:00:00'";
                                        }
                                    }
                                }

                                // image is renamed to longblob with no default and no nullability
                                // clause. money becomes decimal with a fixed length of (10,4),
                                // which replaces any scripted length.
                                if (fieldtype == "image")
                                {
                                    fieldtype = "longblob";
                                    fielddefault = "";
                                    fieldnull = "";
                                }
                                if (fieldtype == "money")
                                {
                                    fieldtype = "decimal";
                                    fieldlength = "(10,4)";
                                }

                                // Example: "[Qty] [int] NOT NULL" on table Orders with the default
                                // "(0)" gives "ALTER TABLE Orders ADD Qty int DEFAULT 0 NOT NULL".
                                if (string.IsNullOrEmpty(fielddefault))
                                {
                                    sql = "ALTER TABLE " + TableName + " ADD " + fieldname + " " + fieldtype + fieldlength + " " + fieldnull + "";
                                }
                                else
                                {
                                    sql = "ALTER TABLE " + TableName + " ADD " + fieldname + " " + fieldtype + fieldlength + " DEFAULT " + fielddefault + " " + fieldnull + "";
                                }

                                break;
                            default:
                                // SQL Server keeps the brackets, and the default is wrapped once
                                // more. The same column gives "ALTER TABLE Orders ADD [Qty] [int]
                                // DEFAULT((0)) NOT NULL".
                                if (string.IsNullOrEmpty(fielddefault))
                                {
                                    sql = "ALTER TABLE " + TableName + " ADD " + fieldname + " " + fieldtype + fieldlength + " " + fieldnull + "";
                                }
                                else
                                {
                                    sql = "ALTER TABLE " + TableName + " ADD " + fieldname + " " + fieldtype + fieldlength + " DEFAULT(" + fielddefault + ") " + fieldnull + "";
                                }
                                break;
                        }
                        //changed:20080126:Added for ALTER TABLE support:END
                        bool b = data.ExecuteNonQuery(data.GetConnectionString(), sql);
                        // A failed ADD is not retried. The error message is read and the loop goes
                        // on to the next column.
                        if (!b)
                        {
                            string a = data.LastDataError.Message.ToString();
                        }
                        else
                        {
                            // Only a column that just became the table's NOW() timestamp has a
                            // dateDefault. Its zero-date values are set to the time captured
                            // above.
                            if (!string.IsNullOrEmpty(dateDefault))
                            {
                                b = data.ExecuteNonQuery(data.GetConnectionString(), "UPDATE " + TableName + " SET " + fieldname + " = '" + dateDefault + "' WHERE " + fieldname + " = '0000-00-00 00:00:00'");
                                if (!b)
                                {
                                    string a = data.LastDataError.Message.ToString();
                                }
                            }
                        }
                    }
                    else
                    {
                        // The column already exists, so only its default is applied again. Columns
                        // without a scripted default are left untouched.
                        if (!string.IsNullOrEmpty(fielddefault))
                        {
                            // The bracketed name is kept for the SQL Server FOR clause, while the
                            // bare name goes into the constraint name.
                            string oldFieldName = fieldname;
                            fieldname = fieldname.Replace("[", "");
                            fieldname = fieldname.Replace("]", "");
                            switch (data.LoginInfo.DatabaseType)
                            {
                                case PeldaLinHelper.eDataBaseType.MYSQL:
                                    fielddefault = fielddefault.Replace("(", "");
                                    fielddefault = fielddefault.Replace(")", "");
                                    if (fieldtype.Contains("date"))
                                    {
                                        fielddefault = fielddefault.Replace("(", "");
                                        fielddefault = fielddefault.Replace(")", "");
                                        fieldtype = "timestamp";
                                        if (fielddefault.ToLower() == "getdate")
                                        {
                                            if (isDateField == 1)
                                            {
                                                fielddefault = "NOW()";
                                                dateDefault = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss");
                                                // CHANGE COLUMN restates the whole column, so the
                                                // statement text fixes it as TIMESTAMP NOT NULL with
                                                // CURRENT_TIMESTAMP, whatever the script said.
                                                sql = "ALTER TABLE " + TableName + " CHANGE COLUMN " + fieldname + " " + fieldname + " TIMESTAMP NOT NULL DEFAULT CURRENT_TIMESTAMP";
                                            }
                                            else
                                            {
                                                fieldtype = "datetime";
                                                fielddefault = "'1900-01-01 00:00:00'";
                                                sql = "ALTER TABLE " + TableName + " CHANGE COLUMN " + fieldname + " " + fieldname + " TIMESTAMP NOT NULL DEFAULT " + fielddefault;
                                            }
                                        }
                                        else
                                        {
                                            // Unlike the ADD path, a date column whose default is
                                            // not getdate is also given the fixed 1900 default
                                            // here.
                                            fieldtype = "datetime";
                                            fielddefault = "'1900-01-01 00:00:00'";
                                            sql = "ALTER TABLE " + TableName + " CHANGE COLUMN " + fieldname + " " + fieldname + " TIMESTAMP NOT NULL DEFAULT " + fielddefault;
                                        }
                                    }
                                    else
                                    {
                                        if (fieldtype == "image")
                                        {
                                            fieldtype = "longblob";
                                            fielddefault = "";
                                            fieldnull = "";
                                            // Emptying fielddefault makes the check at the end
                                            // skip this statement, so an image column gets no
                                            // default change.
                                            sql = "ALTER TABLE " + TableName + " ALTER COLUMN " + fieldname + " SET DEFAULT " + fielddefault;
                                        }
                                        else
                                        {
                                            // Example: a default of "(0)", stripped to "0", gives
                                            // "ALTER TABLE Orders ALTER COLUMN Qty SET DEFAULT 0".
                                            sql = "ALTER TABLE " + TableName + " ALTER COLUMN " + fieldname + " SET DEFAULT " + fielddefault;
                                        }
                                    }
                                    break;
                                default:
                                    // Example: table Orders, column [Status] and the default "(0)"
                                    // give "ALTER TABLE Orders ADD CONSTRAINT DF_Orders_Status
                                    // DEFAULT((0)) FOR [Status]".
                                    sql = "ALTER TABLE " + TableName + " ADD CONSTRAINT DF_" + TableName + "_" + fieldname + " DEFAULT(" + fielddefault + ") FOR " + oldFieldName + "";
                                    break;
                            }
                            // Skips the image case above, whose statement would otherwise end in
                            // an empty default.
                            if (!string.IsNullOrEmpty(fielddefault))
                            {
                                bool b = data.ExecuteNonQuery(data.GetConnectionString(), sql);
                                if (!b)
                                {
                                    string a = data.LastDataError.Message.ToString();
                                }
                                else
                                {
                                    if (!string.IsNullOrEmpty(dateDefault))
                                    {
                                        b = data.ExecuteNonQuery(data.GetConnectionString(), "UPDATE " + TableName + " SET " + fieldname + " = '" + dateDefault + "' WHERE " + fieldname + " = '0000-00-00 00:00:00'");
                                        if (!b)
                                        {
                                            string a = data.LastDataError.Message.ToString();
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Pulls every CREATE NONCLUSTERED INDEX statement out of the script and runs each one,
        /// continuing past failures. "CREATE CLUSTERED INDEX" never occurs inside "CREATE
        /// NONCLUSTERED INDEX", so this pass and the clustered pass never pick up each other's
        /// statements.
        /// </summary>
        private void CreateNewIndexes(PeldaLinHelper data, string strText)
        {
            data.CommandTimeOut = 180;
            string cs = data.GetConnectionString();

            string[] createIndexes = new string[0];

            string createIndex = "CREATE NONCLUSTERED INDEX";

            strText = strText.Replace("\r\n", " ");
            strText = strText.Replace("\t", " ");
            int endPos = 0;

            while (strText.Contains(createIndex))
            {
                Array.Resize(ref createIndexes, createIndexes.GetUpperBound(0) + 2);
                int startPos = strText.IndexOf(createIndex);
                strText = strText.Substring(startPos).Trim();

                // For MySQL the statement ends before GO. Otherwise it ends at WITH, which drops
                // the options and filegroup, and " ON [PRIMARY]" is added back when it runs. So
                // "CREATE NONCLUSTERED INDEX [IX_Cust] ON [Orders] ( [CustomerId] ASC )WITH (...)
                // ON [PRIMARY]" is sent as "... ( [CustomerId] ASC ) ON [PRIMARY]". A statement
                // with no later WITH makes Substring throw, which keeps lorvilio.sql.
                if (data.LoginInfo.DatabaseType == PeldaLinHelper.eDataBaseType.MYSQL)
                    endPos = strText.IndexOf("GO") - 1;
                else
                    endPos = strText.IndexOf("WITH");

                //create the index
                createIndexes[createIndexes.GetUpperBound(0)] = strText.Substring(0, endPos).Trim();
                //remove the create index command
                strText = strText.Substring(endPos);
            }

            //create the index
            for (int i = 0; i <= createIndexes.GetUpperBound(0); i++)
            {
                bool success = false;
                if (data.LoginInfo.DatabaseType == PeldaLinHelper.eDataBaseType.MYSQL)
                    success = data.ExecuteNonQuery(data.GetConnectionString(), createIndexes[i]);
                else
                    success = data.ExecuteNonQuery(data.GetConnectionString(), createIndexes[i] + " ON [PRIMARY]");

                string a = null;
                // A failure is read from LastDataError and skipped, so one failing index does not
                // stop the others.
                if (!success)
                {
                    a = data.LastDataError.Message.ToString();
                }
            }
        }

        /// <summary>
        /// Same parsing and execution as CreateNewIndexes, applied to CREATE CLUSTERED INDEX. It
        /// runs after the nonclustered pass, so every nonclustered index in the script has already
        /// been tried.
        /// </summary>
        private void CreateNewClusteredIndexes(PeldaLinHelper data, string strText)
        {
            data.CommandTimeOut = 180;
            string cs = data.GetConnectionString();

            string[] createIndexes = new string[0];

            string createIndex = "CREATE CLUSTERED INDEX";

            strText = strText.Replace("\r\n", " ");
            strText = strText.Replace("\t", " ");
            int endPos = 0;

            while (strText.Contains(createIndex))
            {
                Array.Resize(ref createIndexes, createIndexes.GetUpperBound(0) + 2);
                int startPos = strText.IndexOf(createIndex);
                strText = strText.Substring(startPos).Trim();

                if (data.LoginInfo.DatabaseType == PeldaLinHelper.eDataBaseType.MYSQL)
                    endPos = strText.IndexOf("GO") - 1;
                else
                    endPos = strText.IndexOf("WITH");

                //create the index
                createIndexes[createIndexes.GetUpperBound(0)] = strText.Substring(0, endPos).Trim();
                //remove the create index command
                strText = strText.Substring(endPos);
            }

            //create the index
            for (int i = 0; i <= createIndexes.GetUpperBound(0); i++)
            {
                bool success = false;
                if (data.LoginInfo.DatabaseType == PeldaLinHelper.eDataBaseType.MYSQL)
                    success = data.ExecuteNonQuery(data.GetConnectionString(), createIndexes[i]);
                else
                    success = data.ExecuteNonQuery(data.GetConnectionString(), createIndexes[i] + " ON [PRIMARY]");


                string a = null;
                if (!success)
                {
                    a = data.LastDataError.Message.ToString();
                }
            }
        }

        public void CreateNewStoredProcs(PeldaLinHelper data)
        {
            data.CommandTimeOut = 180;

            // Files are taken in the order GetFiles returns them, with no sorting, so one script
            // should not rely on another having run first.
            string[] filenames = Directory.GetFiles(CommonDataPath, "sp_*.sql");

            for (int i = 0; i <= filenames.GetUpperBound(0); i++)
            {
                // GetFiles returns full paths because CommonDataPath is absolute, so Path.Combine
                // gives back the same path.
                string tempFile = Path.Combine(CommonDataPath, filenames[i]);

                StreamReader objReader = new StreamReader(tempFile);
                //Read the objects data ... 
                string strText = objReader.ReadToEnd();
                objReader.Close();
                objReader.Dispose();

                // Every line holding only "GO" is removed, and the whole file is sent as one
                // command, so each file must be valid as a single batch. The file is deleted
                // whether or not it ran.
                strText = Regex.Replace(strText, "^[ \t]*GO[ \t]*\r?$", "", RegexOptions.Multiline);
                string[] lines = Regex.Split(strText, "\r\n");
                bool success = data.ExecuteNonQuery(data.GetConnectionString(), strText);
                if (!success)
                {
                    string a = data.LastDataError.Message.ToString();
                }
                //delete file normal
                File.SetAttributes(tempFile, FileAttributes.Normal);
                File.Delete(tempFile);
            }

        }

        /// <summary>
        /// Each line of extrasql.sql becomes one element of the array passed to ExecuteTransaction.
        /// Every statement therefore has to fit on a single line, and blank lines become empty
        /// entries.
        /// </summary>
        private void CreateExtraSQL(PeldaLinHelper data)
        {
            data.CommandTimeOut = 180;

            string tempFile = Path.Combine(CommonDataPath, "extrasql.sql");

            StreamReader objReader = new StreamReader(tempFile);
            //Read the objects data ... 
            string[] sql = new string[0];
            int i = 0;

            while (!objReader.EndOfStream)
            {
                // The array grows by one per line read; for an empty file it stays empty.
                Array.Resize(ref sql, i + 1);
                sql[i] = objReader.ReadLine();
                i++;
            }

            objReader.Close();
            objReader.Dispose();

            // A failure is read from LastDataError and not rethrown, so the file below is still
            // deleted and VerifyDatabase returns normally.
            bool success = data.ExecuteTransaction(data.GetConnectionString(), sql);
            if (!success)
            {
                string a = data.LastDataError.Message.ToString();
            }

            //delete file normal
            File.SetAttributes(tempFile, FileAttributes.Normal);
            File.Delete(tempFile);

        }
        #endregion

    }
}
