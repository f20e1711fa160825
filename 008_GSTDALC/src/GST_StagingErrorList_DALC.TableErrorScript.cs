/*
 * Builds the text of an SQL error-listing script for one staging table from resource texts,
 * numbers and flags looked up by integer key. BuildErrorMessage first maps the normalized table
 * name to a target field name and two flags, errorFlag and batchCheck. When the provider name
 * matches, it overrides that choice for three of the tables. It then grows a filter clause from a
 * base text, optional row bounds, and a code or message condition from AppendCodeFilter, and
 * closes it. Finally it either appends the clause to a per-field head text or, when batchCheck is
 * set, places the clause twice inside a larger wrapper built around a key field and an extra
 * field.
 */
using System;
using Microsoft.VisualBasic;
using GSTUtility;
using System.Data.SqlClient;
using System.Data.OleDb;
using Support;

namespace GSTDALC
{
    public partial class GST_StagingErrorList_DALC : BaseDALC
    {
        /// <summary>
        /// Resolves a key to its string through EncodedResourceLoaderSecondary.cbv. Every SQL
        /// fragment and every table or field name compared below comes through here, so changing a
        /// key changes the produced script.
        /// </summary>
        private static string Text(int key)
        {
            return EncodedResourceLoaderSecondary.cbv(key);
        }

        /// <summary>
        /// Resolves a key to an integer through EncodedResourceLoader.cbe. Here these integers
        /// serve as length limits and row-bound thresholds.
        /// </summary>
        private static int Number(int key)
        {
            return EncodedResourceLoader.cbe(key);
        }

        /// <summary>
        /// Keeps only the low byte of the integer from the same loader: a value of 256 gives false
        /// and 257 gives true.
        /// </summary>
        private static bool Flag(int key)
        {
            return (byte)EncodedResourceLoader.cbe(key) != 0;
        }

        /// <summary>
        /// Appends a code and/or message condition to filterClause and returns the result. With
        /// errorFlag set and a matching code, the message joins the code only when the trimmed
        /// message is longer than the limit for messageLimitKey. With a limit of 5, a 3-character
        /// message gives the code-only form, and a 12-character one adds the separator and message.
        /// With no code match, a message-only condition is added only if appendMessageOnly is true
        /// and the message passes its own limit.
        /// </summary>
        private string AppendCodeFilter(string filterClause, bool errorFlag, string ErrorCode, string ErrorMsg,
            int messageLimitKey, int messageOnlyLimitKey, bool appendMessageOnly, int separatorKey, int messagePrefixKey)
        {
            // The code matches when its normalized form contains the text for key 605451. This one
            // result steers both the errorFlag and the non-errorFlag branches.
            bool codeMatches = Matcher.Contains(ClientNameNormalizer.Normalize(ErrorCode), Text(605451));
            if (errorFlag)
            {
                if (codeMatches)
                {
                    string codeFilter;
                    // The length test uses the trimmed message, but the untrimmed ErrorMsg is what
                    // gets escaped and appended in the longer form.
                    if (StringLength.Of(Converter.ToTrimmedText(ErrorMsg)) <= Number(messageLimitKey))
                    {
                        // Code-only form: the opening text, the escaped normalized code, then the
                        // closing text for key 1232805.
                        codeFilter = StringFormatter.Format(Text(1232784), EscapeSqlLiteral(ClientNameNormalizer.Normalize(ErrorCode)), Text(1232805));
                    }
                    else
                    {
                        // Both code and message go through EscapeSqlLiteral before joining, with
                        // the separator text for separatorKey between them.
                        codeFilter = StringConcatenator.Concat(new string[]
                        {
                            Text(1232784),
                            EscapeSqlLiteral(ClientNameNormalizer.Normalize(ErrorCode)),
                            Text(separatorKey),
                            EscapeSqlLiteral(ErrorMsg),
                            Text(1232805)
                        });
                    }
                    filterClause = StringConcatenator.Concat(filterClause, codeFilter);
                }
                else if (appendMessageOnly)
                {
                    // When the message is too short, an empty string is appended, so the clause
                    // comes back unchanged.
                    filterClause = StringConcatenator.Concat(filterClause,
                        StringLength.Of(Converter.ToTrimmedText(ErrorMsg)) > Number(messageOnlyLimitKey)
                            ? StringFormatter.Format(Text(messagePrefixKey), EscapeSqlLiteral(ErrorMsg), Text(1232805))
                            : "");
                }
            }
            else if (codeMatches)
            {
                // Without errorFlag, the same opening text, escaped code and closing text go
                // through Replacer.ReplaceAndAppend instead of plain concatenation.
                filterClause = Replacer.ReplaceAndAppend(filterClause, Text(1232784), EscapeSqlLiteral(ClientNameNormalizer.Normalize(ErrorCode)), Text(1232805));
            }
            // Returned untouched when the code does not match and no message-only condition
            // applies, including every call with appendMessageOnly false.
            return filterClause;
        }

        /// <summary>
        /// Builds the script in four steps whose order matters. First it picks the field and flags.
        /// Next come the provider overrides, then the filter clause, and last the head text or
        /// batch wrapper. The later steps compare against targetFieldName, so they depend on it
        /// being settled first.
        /// </summary>
        private string BuildErrorMessage(string tabelName, int limitFrom, int limit, string ErrorCode, string ErrorMsg)
        {
            // Stays empty unless a per-field branch below sets a head text, in which case the
            // result starts with the filter clause itself.
            string errorScript = string.Empty;

            string targetFieldName = string.Empty;

            // Defaults for a table name that none of the branches below recognizes. Such a table
            // also keeps an empty targetFieldName.
            bool errorFlag = Flag(126692);
            bool batchCheck = Flag(126696);

            // The table name is normalized once, and every comparison below uses this normalized
            // form.
            string tableName = ClientNameNormalizer.Normalize(tabelName);

            // Each recognized table sets its field text and reads its two flags from a pair of
            // keys. Across tables these keys rise in steps of 4.
            if (StringEquality.AreEqual(tableName, Text(1231917)))
            {
                targetFieldName = Text(1178408);
                errorFlag = Flag(126700);
                batchCheck = Flag(126704);
            }
            else if (StringEquality.AreEqual(tableName, Text(135125)))
            {
                targetFieldName = Text(2307);
                errorFlag = Flag(126708);
                batchCheck = Flag(126712);
            }
            else if (StringEquality.AreEqual(tableName, Text(1231926)))
            {
                targetFieldName = Text(1231961);
                errorFlag = Flag(126716);
                batchCheck = Flag(126720);
            }
            else if (StringEquality.AreEqual(tableName, Text(1232024)))
            {
                targetFieldName = Text(1232067);
                errorFlag = Flag(126724);
                batchCheck = Flag(126728);
            }
            else if (StringEquality.AreEqual(tableName, Text(1232138)))
            {
                targetFieldName = Text(1232171);
                errorFlag = Flag(126732);
                batchCheck = Flag(126736);
            }
            else if (StringEquality.AreEqual(tableName, Text(1232200)))
            {
                targetFieldName = Text(1232241);
                errorFlag = Flag(126740);
                batchCheck = Flag(126744);
            }
            else if (StringEquality.AreEqual(tableName, Text(1232286)))
            {
                // Later steps skip the limit and limitFrom bounds for this field (key 49473). Its
                // code filter is also called with appendMessageOnly false.
                targetFieldName = Text(49473);
                errorFlag = Flag(126748);
                batchCheck = Flag(126752);
            }
            else if (StringEquality.AreEqual(tableName, Text(1232311)))
            {
                targetFieldName = Text(1232336);
                errorFlag = Flag(126756);
                batchCheck = Flag(126760);
            }
            else if (StringEquality.AreEqual(tableName, Text(1232379)))
            {
                targetFieldName = Text(1232412);
                errorFlag = Flag(126764);
                batchCheck = Flag(126768);
            }
            else if (StringEquality.AreEqual(tableName, Text(1232463)))
            {
                targetFieldName = Text(1232480);
                errorFlag = Flag(126772);
                batchCheck = Flag(126776);
            }
            else if (StringEquality.AreEqual(tableName, Text(1232517)))
            {
                targetFieldName = Text(1232542);
                errorFlag = Flag(126780);
                batchCheck = Flag(126784);
            }
            else if (StringEquality.AreEqual(tableName, Text(1232587)))
            {
                targetFieldName = Text(1232616);
                errorFlag = Flag(126788);
                batchCheck = Flag(126792);
            }
            else if (StringEquality.AreEqual(tableName, Text(1232651)))
            {
                targetFieldName = Text(628017);
                errorFlag = Flag(126796);
                batchCheck = Flag(126800);
            }

            // Compares the trimmed, normalized providerName with the text for key 604951. The
            // result picks the overrides below and several of the limit keys further down.
            bool isProvider = StringEquality.AreEqual(ClientNameNormalizer.Normalize(Converter.ToTrimmedText(providerName)), Text(604951));

            // This must run after the first chain, because it overwrites the field and flags
            // already chosen for three of the tables.
            if (isProvider)
            {
                if (StringEquality.AreEqual(tableName, Text(135125)))
                {
                    targetFieldName = Text(1232664);
                    errorFlag = Flag(126804);
                    batchCheck = Flag(126808);
                }
                else if (StringEquality.AreEqual(tableName, Text(1231926)))
                {
                    targetFieldName = Text(1232685);
                    errorFlag = Flag(126812);
                    batchCheck = Flag(126816);
                }
                else if (StringEquality.AreEqual(tableName, Text(1232024)))
                {
                    targetFieldName = Text(1232708);
                    errorFlag = Flag(126820);
                    batchCheck = Flag(126824);
                }
            }

            // The filter clause starts from a fixed base text. The bounds and conditions are then
            // appended in a fixed order: limit, limitFrom, code or message, and the closing text.
            string filterClause = Text(1232737);
            // A bound is added only when its value exceeds the threshold for key 126828, and never
            // for the key-49473 field. FilterBuilder.Build places the number between two texts.
            if (limit > Number(126828))
            {
                filterClause = StringConcatenator.Concat(filterClause,
                    StringEquality.AreEqual(targetFieldName, Text(49473)) ? "" : FilterBuilder.Build(Text(1232752), limit, Text(53569)));
            }
            // Handled the same way as limit, but uses its own threshold key (126832) and its own
            // leading text.
            if (limitFrom > Number(126832))
            {
                filterClause = StringConcatenator.Concat(filterClause,
                    StringEquality.AreEqual(targetFieldName, Text(49473)) ? "" : FilterBuilder.Build(Text(1232769), limitFrom, Text(53569)));
            }

            // Each field branch calls AppendCodeFilter with its own limit keys and sets the head
            // text followed by the field name. If no branch matches, errorScript stays empty.
            if (StringEquality.AreEqual(targetFieldName, Text(1178408)))
            {
                if (isProvider)
                {
                    // For this field alone, the head text itself depends on isProvider, and so do
                    // the limit keys.
                    filterClause = AppendCodeFilter(filterClause, errorFlag, ErrorCode, ErrorMsg, 126836, 126864, true, 1232857, 1232925);
                    errorScript = StringConcatenator.Concat(Text(1252818), targetFieldName);
                }
                else
                {
                    filterClause = AppendCodeFilter(filterClause, errorFlag, ErrorCode, ErrorMsg, 126868, 126896, true, 1232857, 1232925);
                    errorScript = StringConcatenator.Concat(Text(1255020), targetFieldName);
                }
            }
            else if (StringEquality.AreEqual(targetFieldName, Text(2307)))
            {
                filterClause = AppendCodeFilter(filterClause, errorFlag, ErrorCode, ErrorMsg, 126900, 126928, true, 1232857, 1232925);
                errorScript = StringConcatenator.Concat(Text(1257196), targetFieldName);
            }
            else if (StringEquality.AreEqual(targetFieldName, Text(1231961)))
            {
                filterClause = AppendCodeFilter(filterClause, errorFlag, ErrorCode, ErrorMsg, 126932, 126960, true, 1232857, 1232925);
                errorScript = StringConcatenator.Concat(Text(1259844), targetFieldName);
            }
            else if (StringEquality.AreEqual(targetFieldName, Text(1232067)))
            {
                filterClause = AppendCodeFilter(filterClause, errorFlag, ErrorCode, ErrorMsg, 126964, 126992, true, 1232857, 1232925);
                errorScript = StringConcatenator.Concat(Text(1261982), targetFieldName);
            }
            else if (StringEquality.AreEqual(targetFieldName, Text(1232664)))
            {
                // This field and the next two are reached only through the provider overrides, so
                // their limit keys are fixed rather than chosen by isProvider.
                filterClause = AppendCodeFilter(filterClause, errorFlag, ErrorCode, ErrorMsg, 126996, 127024, true, 1232857, 1232925);
                errorScript = StringConcatenator.Concat(Text(1264514), targetFieldName);
            }
            else if (StringEquality.AreEqual(targetFieldName, Text(1232685)))
            {
                filterClause = AppendCodeFilter(filterClause, errorFlag, ErrorCode, ErrorMsg, 127028, 127056, true, 1232857, 1232925);
                errorScript = StringConcatenator.Concat(Text(1259844), targetFieldName);
            }
            else if (StringEquality.AreEqual(targetFieldName, Text(1232708)))
            {
                filterClause = AppendCodeFilter(filterClause, errorFlag, ErrorCode, ErrorMsg, 127060, 127088, true, 1232857, 1232925);
                errorScript = StringConcatenator.Concat(Text(1261982), targetFieldName);
            }
            else if (StringEquality.AreEqual(targetFieldName, Text(1232171)))
            {
                // Here both limit keys are picked by isProvider, while the head text stays the
                // same for both cases.
                filterClause = AppendCodeFilter(filterClause, errorFlag, ErrorCode, ErrorMsg,
                    isProvider ? 127092 : 127124, isProvider ? 127120 : 127152, true, 1232857, 1232925);
                errorScript = StringConcatenator.Concat(Text(1247417), targetFieldName);
            }
            else if (StringEquality.AreEqual(targetFieldName, Text(1232241)))
            {
                filterClause = AppendCodeFilter(filterClause, errorFlag, ErrorCode, ErrorMsg,
                    isProvider ? 127156 : 127188, isProvider ? 127184 : 127216, true, 1232857, 1232925);
                errorScript = StringConcatenator.Concat(Text(1247417), targetFieldName);
            }
            else if (StringEquality.AreEqual(targetFieldName, Text(49473)))
            {
                // A message-only limit key of 0 together with false means this field never gets
                // the message-only condition.
                filterClause = AppendCodeFilter(filterClause, errorFlag, ErrorCode, ErrorMsg,
                    isProvider ? 127220 : 127248, 0, false, 1232857, 1232925);
                errorScript = StringConcatenator.Concat(Text(1248759), targetFieldName);
            }
            else if (StringEquality.AreEqual(targetFieldName, Text(1232336)))
            {
                filterClause = AppendCodeFilter(filterClause, errorFlag, ErrorCode, ErrorMsg,
                    isProvider ? 127276 : 127308, isProvider ? 127304 : 127336, true, 1232857, 1232925);
                errorScript = StringConcatenator.Concat(Text(1249449), targetFieldName);
            }
            else if (StringEquality.AreEqual(targetFieldName, Text(1232412)))
            {
                filterClause = AppendCodeFilter(filterClause, errorFlag, ErrorCode, ErrorMsg,
                    isProvider ? 127340 : 127372, isProvider ? 127368 : 127400, true, 1232857, 1232925);
                errorScript = StringConcatenator.Concat(Text(1249869), targetFieldName);
            }
            else if (StringEquality.AreEqual(targetFieldName, Text(1232480)))
            {
                filterClause = AppendCodeFilter(filterClause, errorFlag, ErrorCode, ErrorMsg,
                    isProvider ? 127404 : 127432, 0, false, 1232857, 1232925);
                errorScript = StringConcatenator.Concat(Text(1250365), targetFieldName);
            }
            else if (StringEquality.AreEqual(targetFieldName, Text(1232542)))
            {
                filterClause = AppendCodeFilter(filterClause, errorFlag, ErrorCode, ErrorMsg,
                    isProvider ? 127460 : 127488, 0, false, 1232857, 1232925);
                errorScript = StringConcatenator.Concat(Text(1250365), targetFieldName);
            }
            else if (StringEquality.AreEqual(targetFieldName, Text(1232616)))
            {
                filterClause = AppendCodeFilter(filterClause, errorFlag, ErrorCode, ErrorMsg,
                    isProvider ? 127516 : 127544, 0, false, 1232857, 1232925);
                errorScript = StringConcatenator.Concat(Text(1250841), targetFieldName);
            }
            else if (StringEquality.AreEqual(targetFieldName, Text(628017)))
            {
                // This field is the only one that uses a different separator (1232818) and a
                // different message prefix (1232896).
                filterClause = AppendCodeFilter(filterClause, errorFlag, ErrorCode, ErrorMsg,
                    isProvider ? 127572 : 127604, isProvider ? 127600 : 127632, true, 1232818, 1232896);
                errorScript = StringConcatenator.Concat(Text(1251113), targetFieldName);
            }

            // The closing text is added once here. In batch mode the whole closed clause is then
            // inserted twice.
            filterClause = StringConcatenator.Concat(filterClause, Text(1251907));

            if (batchCheck)
            {
                // Default key and extra fields. Two tables swap in another pair, and a provider
                // with table 135125 replaces only the key field. These two cases never apply to
                // the same table.
                string keyField = Text(1251976);
                string extraField = Text(1252045);
                if (StringEquality.AreEqual(tableName, Text(1231926)) || StringEquality.AreEqual(tableName, Text(1232024)))
                {
                    keyField = Text(1252164);
                    extraField = Text(1252237);
                }
                if (isProvider)
                {
                    if (StringEquality.AreEqual(tableName, Text(135125)))
                    {
                        keyField = Text(1252318);
                    }
                }
                // The wrapper puts filterClause in two places, so any code or message condition
                // limits both the head part and the target-field part. The key field appears four
                // times.
                errorScript = StringConcatenator.Concat(new string[]
                {
                    Text(1267188),
                    errorScript,
                    filterClause,
                    Text(1267225),
                    keyField,
                    Text(1267246),
                    keyField,
                    Text(617877),
                    extraField,
                    Text(1252704),
                    targetFieldName,
                    filterClause,
                    Text(1252717),
                    keyField,
                    Text(1252738),
                    keyField,
                    Text(1267365)
                });
            }
            else
            {
                // Without batchCheck, the result is the head text directly followed by the filter
                // clause.
                errorScript = StringConcatenator.Concat(errorScript, filterClause);
            }

            // The script is only returned as text; nothing is run against the database here.
            return errorScript;
        }
    }
}
