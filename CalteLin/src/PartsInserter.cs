/*
 * Replaces a SQL Server table with the parts from a downloaded XML document. Insert opens one
 * connection, drops the named table if it exists, creates it again with a fixed set of columns,
 * then adds one row per part element. Any failure returns false instead of throwing. Each row is a
 * separate command with no transaction, so a failure partway leaves the earlier rows in the new
 * table.
 */
using System;
using System.Data.SqlClient;
using System.Globalization;
using System.Linq;
using System.Runtime.InteropServices;
using System.Xml;

namespace CalteLin
{
    [ComVisible(false)]
    public class PartsInserter
    {
        public Boolean Insert(String connectionString, String tableName, XmlDocument document)
        {
            try
            {
                using (var connection = new SqlConnection(connectionString))
                {
                    connection.Open();

                    // The table is dropped before the document is checked, so a document with no
                    // parts still leaves an empty table.
                    _DropTable(tableName, connection);
                    _CreateTable(tableName, connection);
                    return _Insert(tableName, connection, document);
                }
            }
            catch (Exception)
            {
                return false;
            }
        }

        private static String _QuoteName(String tableName)
        {
            // Wraps the name in brackets and doubles any closing bracket: "a]b" becomes "[a]]b]",
            // and null becomes "[]".
            return "[" + (tableName ?? String.Empty).Replace("]", "]]") + "]";
        }

        private void _CreateTable(String tableName, SqlConnection connection)
        {
            using (var cmd = connection.CreateCommand())
            {
                // The nvarchar sizes match the lengths _Insert cuts text to: 124 for Vendor, 126
                // for both part numbers and 248 for Desc.
                cmd.CommandText = "CREATE TABLE dbo." + _QuoteName(tableName) + Environment.NewLine +
                                  "(PartId int NULL, Vendor nvarchar(124) NULL, ManPartNo nvarchar(126) NULL, PartNo nvarchar(126) NULL, " +
                                  "Price money NULL, [Desc] nvarchar(248) NULL, MSRP money NULL, Discontinue bit NULL, LastModified datetime NULL) " +
                                  "ON [PRIMARY]";
                cmd.ExecuteNonQuery();
            }
        }

        private Boolean _Insert(String tableName, SqlConnection connection, XmlDocument document)
        {
            if (!document.HasChildNodes)
                return false;

            // Finds part elements at any depth, matching the name exactly and with case.
            var xmlNodeList = document.GetElementsByTagName("part");
            if (xmlNodeList.Count == 0)
                return false;

            // Each part gets its own command because parameters are added per row; the first row
            // that fails ends the loop and returns false.
            foreach (XmlNode node in xmlNodeList)
            using (var cmd = connection.CreateCommand())
            {
                try
                {
                    cmd.CommandText =
                        "INSERT INTO " + _QuoteName(tableName) +
                            "(PartId, vendor, manPartNo, partNo, price, [desc], msrp, discontinue, lastModified)" +
                            Environment.NewLine +
                        "VALUES(@partId, @vendor, @manPartNo, @partNo, @price, @desc, @msrp, @discontinue, @lastModified)"
                        ;

                    // Takes the first attribute, whatever its name; a part without attributes
                    // fails the whole insert.
                    cmd.Parameters.AddWithValue("PartId", node.Attributes[0].Value);
                    // Each child element name is also used as the parameter name, so it must match
                    // the @ placeholder in the statement above.
                    this._AddChildParameter(
                        cmd,
                        "vendor",
                        node, 
                        (s) => { return _TrimAndLimitLength(s, 124); });
                    this._AddChildParameter(
                        cmd,
                        "manPartNo",
                        node, 
                        (s) => { return _TrimAndLimitLength(s, 126); });
                    this._AddChildParameter(
                        cmd,
                        "partNo",
                        node, 
                        (s) => { return _TrimAndLimitLength(s, 126); });
                    // The catalog writes prices with a dot whatever the machine's locale.
                    this._AddChildParameter(
                        cmd,
                        "price", 
                        node, 
                        (s) => { return decimal.Parse(s, CultureInfo.InvariantCulture); });
                    this._AddChildParameter(
                        cmd,
                        "desc",
                        node, 
                        (s) => { return _TrimAndLimitLength(s, 248); });
                    this._AddChildParameter(
                        cmd,
                        "msrp",
                        node, 
                        (s) => { return decimal.Parse(s, CultureInfo.InvariantCulture); });
                    // Boolean.Parse accepts only true or false, in any case and with surrounding
                    // whitespace; "1" throws and fails the insert.
                    this._AddChildParameter(
                        cmd,
                        "discontinue",
                        node, 
                        Boolean.Parse);
                    // The value is converted to local time before it is stored in the datetime
                    // column.
                    this._AddChildParameter(
                        cmd,
                        "lastModified",
                        node, 
                        (s) => { return XmlConvert.ToDateTime(s, XmlDateTimeSerializationMode.Local); });

                    cmd.ExecuteNonQuery();
                }
                catch (Exception)
                {
                    return false;
                }
            }

            return true;
        }

        private static String _TrimAndLimitLength(String text, Int32 maxLength)
        {
            var theText = text.Trim();

            // Whitespace-only text becomes an empty string, not NULL, because the caller checks
            // for emptiness before trimming; a 130-character part number is cut to its first 126.
            return !String.IsNullOrEmpty(theText)
                ? theText.Length > maxLength ? theText.Substring(0, maxLength) : theText
                : String.Empty;
        }

        private void _AddChildParameter<TParamValue>
            (
                SqlCommand cmd, 
                String name, 
                XmlNode node, 
                Func<String, TParamValue> valueFunc
            )
        {
            var child = node.ChildNodes.Cast<XmlNode>().FirstOrDefault(c => c.Name == name);
            // A missing child, or one with empty text, is stored as NULL; parse errors from
            // valueFunc propagate to the catch in _Insert.
            var value = (child == null || String.IsNullOrEmpty(child.InnerText))
                ? (Object)DBNull.Value
                : valueFunc.Invoke(child.InnerText);
            cmd.Parameters.AddWithValue(name, value);
        }

        private static void _DropTable(String tableName, SqlConnection connection)
        {
            using (var cmd = connection.CreateCommand())
            {
                // type U limits the check to user tables, so an object of another kind with this
                // name is not dropped.
                cmd.CommandText = "IF EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(@objectName) AND type in (N'U'))" +
                                  Environment.NewLine + "BEGIN" + Environment.NewLine +
                    "DROP TABLE " + _QuoteName(tableName) + Environment.NewLine + "END";
                // OBJECT_ID receives the schema-qualified, bracket-quoted name, for example
                // "[dbo].[Parts]" for a table named Parts.
                cmd.Parameters.AddWithValue("@objectName", "[dbo]." + _QuoteName(tableName));
                cmd.ExecuteNonQuery();
            }
        }
    }
}
