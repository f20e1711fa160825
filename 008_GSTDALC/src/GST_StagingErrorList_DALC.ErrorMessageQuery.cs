/*
 * Builds the SQL text for the error-detail query from strings and numbers fetched by key through
 * the two loader classes. BuildErrorMessage compares the normalized error code against a chain of
 * loaded strings to choose a column name and an appendIdentifier flag, and the primary provider
 * then overrides three of those choices. Next it builds a message condition from the record and
 * line numbers, and the chosen column picks a query prefix and an AppendIdentifier key range.
 * AppendIdentifier adds the document-number and identifier filter to the message. Finally the
 * message and an alias-based source fragment are formatted into the prefix-plus-column template.
 */
using GSTEntity;
using System;
using GSTUtility;
using Support;

namespace GSTDALC
{
    public partial class GST_StagingErrorList_DALC : BaseDALC
    {
        /// <summary>
        /// The column name chosen in the first chain drives everything after it: it selects both
        /// the query prefix and the keyBase handed to AppendIdentifier. If the code matches none of
        /// the listed strings, columnName stays empty, no column branch matches, and query is still
        /// the empty string when it is formatted.
        /// </summary>
        private string BuildErrorMessage(string errorCode, string alias, int lineNumber, int recordNumber, string documentNumber, string identifier)
        {
            string query = string.Empty;
            string columnName = string.Empty;
            // This value is kept only when no code matches. Each matching branch replaces it with
            // its own loaded number, which counts as true when non-zero.
            bool appendIdentifier = EncodedResourceLoader.cbe(125136) != 0;
            // Every comparison below uses this normalized code; the raw errorCode is not read
            // again.
            string normalizedCode = ClientNameNormalizer.Normalize(errorCode);

            // The first match wins. Each branch sets exactly one column name and one flag.
            if (StringEquality.AreEqual(normalizedCode, EncodedResourceLoaderSecondary.cbv(1231917)))
            {
                columnName = EncodedResourceLoaderSecondary.cbv(1178408);
                appendIdentifier = EncodedResourceLoader.cbe(125140) != 0;
            }
            else if (StringEquality.AreEqual(normalizedCode, EncodedResourceLoaderSecondary.cbv(135125)))
            {
                columnName = EncodedResourceLoaderSecondary.cbv(2307);
                appendIdentifier = EncodedResourceLoader.cbe(125144) != 0;
            }
            else if (StringEquality.AreEqual(normalizedCode, EncodedResourceLoaderSecondary.cbv(1231926)))
            {
                columnName = EncodedResourceLoaderSecondary.cbv(1231961);
                appendIdentifier = EncodedResourceLoader.cbe(125148) != 0;
            }
            else if (StringEquality.AreEqual(normalizedCode, EncodedResourceLoaderSecondary.cbv(1232024)))
            {
                columnName = EncodedResourceLoaderSecondary.cbv(1232067);
                appendIdentifier = EncodedResourceLoader.cbe(125152) != 0;
            }
            else if (StringEquality.AreEqual(normalizedCode, EncodedResourceLoaderSecondary.cbv(1232138)))
            {
                columnName = EncodedResourceLoaderSecondary.cbv(1232171);
                appendIdentifier = EncodedResourceLoader.cbe(125156) != 0;
            }
            else if (StringEquality.AreEqual(normalizedCode, EncodedResourceLoaderSecondary.cbv(1232200)))
            {
                columnName = EncodedResourceLoaderSecondary.cbv(1232241);
                appendIdentifier = EncodedResourceLoader.cbe(125160) != 0;
            }
            else if (StringEquality.AreEqual(normalizedCode, EncodedResourceLoaderSecondary.cbv(1232286)))
            {
                // The column set here is the one that later suppresses the record and line filters
                // and passes false for appendBareIdentifier.
                columnName = EncodedResourceLoaderSecondary.cbv(49473);
                appendIdentifier = EncodedResourceLoader.cbe(125164) != 0;
            }
            else if (StringEquality.AreEqual(normalizedCode, EncodedResourceLoaderSecondary.cbv(1232311)))
            {
                columnName = EncodedResourceLoaderSecondary.cbv(1232336);
                appendIdentifier = EncodedResourceLoader.cbe(125168) != 0;
            }
            else if (StringEquality.AreEqual(normalizedCode, EncodedResourceLoaderSecondary.cbv(1232379)))
            {
                columnName = EncodedResourceLoaderSecondary.cbv(1232412);
                appendIdentifier = EncodedResourceLoader.cbe(125172) != 0;
            }
            else if (StringEquality.AreEqual(normalizedCode, EncodedResourceLoaderSecondary.cbv(1232463)))
            {
                columnName = EncodedResourceLoaderSecondary.cbv(1232480);
                appendIdentifier = EncodedResourceLoader.cbe(125176) != 0;
            }
            else if (StringEquality.AreEqual(normalizedCode, EncodedResourceLoaderSecondary.cbv(1232517)))
            {
                columnName = EncodedResourceLoaderSecondary.cbv(1232542);
                appendIdentifier = EncodedResourceLoader.cbe(125180) != 0;
            }
            else if (StringEquality.AreEqual(normalizedCode, EncodedResourceLoaderSecondary.cbv(1232587)))
            {
                columnName = EncodedResourceLoaderSecondary.cbv(1232616);
                appendIdentifier = EncodedResourceLoader.cbe(125184) != 0;
            }
            else if (StringEquality.AreEqual(normalizedCode, EncodedResourceLoaderSecondary.cbv(1232651)))
            {
                columnName = EncodedResourceLoaderSecondary.cbv(628017);
                appendIdentifier = EncodedResourceLoader.cbe(125188) != 0;
            }

            // The normalized, trimmed providerName is compared with a loaded string. The result
            // both overrides columns just below and chooses between paired key bases in the column
            // branches.
            bool isPrimaryProvider = StringEquality.AreEqual(ClientNameNormalizer.Normalize(Converter.ToTrimmedText(providerName)), EncodedResourceLoaderSecondary.cbv(604951));

            // Only the second, third and fourth codes of the chain are overridden. Each gets a
            // column that appears nowhere in the first chain, so the branches for those override
            // columns are reached only under this provider.
            if (isPrimaryProvider)
            {
                if (StringEquality.AreEqual(normalizedCode, EncodedResourceLoaderSecondary.cbv(135125)))
                {
                    columnName = EncodedResourceLoaderSecondary.cbv(1232664);
                    appendIdentifier = EncodedResourceLoader.cbe(125192) != 0;
                }
                else if (StringEquality.AreEqual(normalizedCode, EncodedResourceLoaderSecondary.cbv(1231926)))
                {
                    columnName = EncodedResourceLoaderSecondary.cbv(1232685);
                    appendIdentifier = EncodedResourceLoader.cbe(125196) != 0;
                }
                else if (StringEquality.AreEqual(normalizedCode, EncodedResourceLoaderSecondary.cbv(1232024)))
                {
                    columnName = EncodedResourceLoaderSecondary.cbv(1232708);
                    appendIdentifier = EncodedResourceLoader.cbe(125200) != 0;
                }
            }

            // message starts from a loaded prefix and only grows by appending; source is built
            // separately from alias.
            string message = EncodedResourceLoaderSecondary.cbv(1232737);
            string source = "";
            // recordNumber (MonthId from the caller) and lineNumber (Fyear) each add a filter only
            // above their own loaded threshold. Neither is added when the column is the one chosen
            // for the seventh code. The record filter always comes before the line filter.
            if (recordNumber > EncodedResourceLoader.cbe(125204))
            {
                message = StringConcatenator.Concat(message, StringEquality.AreEqual(columnName, EncodedResourceLoaderSecondary.cbv(49473)) ? "" : FilterBuilder.Build(EncodedResourceLoaderSecondary.cbv(1232752), recordNumber, EncodedResourceLoaderSecondary.cbv(53569)));
            }
            if (lineNumber > EncodedResourceLoader.cbe(125208))
            {
                message = StringConcatenator.Concat(message, StringEquality.AreEqual(columnName, EncodedResourceLoaderSecondary.cbv(49473)) ? "" : FilterBuilder.Build(EncodedResourceLoaderSecondary.cbv(1232769), lineNumber, EncodedResourceLoaderSecondary.cbv(53569)));
            }

            // For most columns, one prefix is shared and the provider only chooses between two
            // keyBase values. This first column also switches the query prefix by provider.
            if (StringEquality.AreEqual(columnName, EncodedResourceLoaderSecondary.cbv(1178408)))
            {
                if (isPrimaryProvider)
                {
                    message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125212, true, 1232857, 1232925);
                    query = StringConcatenator.Concat(EncodedResourceLoaderSecondary.cbv(1233407), columnName);
                }
                else
                {
                    message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125244, true, 1232857, 1232925);
                    query = StringConcatenator.Concat(EncodedResourceLoaderSecondary.cbv(1235549), columnName);
                }
            }
            else if (StringEquality.AreEqual(columnName, EncodedResourceLoaderSecondary.cbv(2307)))
            {
                message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125276, true, 1232857, 1232925);
                query = StringConcatenator.Concat(EncodedResourceLoaderSecondary.cbv(1237665), columnName);
            }
            else if (StringEquality.AreEqual(columnName, EncodedResourceLoaderSecondary.cbv(1231961)))
            {
                message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125308, true, 1232857, 1232925);
                query = StringConcatenator.Concat(EncodedResourceLoaderSecondary.cbv(1240253), columnName);
            }
            else if (StringEquality.AreEqual(columnName, EncodedResourceLoaderSecondary.cbv(1232067)))
            {
                message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125340, true, 1232857, 1232925);
                query = StringConcatenator.Concat(EncodedResourceLoaderSecondary.cbv(1242331), columnName);
            }
            else if (StringEquality.AreEqual(columnName, EncodedResourceLoaderSecondary.cbv(1232664)))
            {
                message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125372, true, 1232857, 1232925);
                query = StringConcatenator.Concat(EncodedResourceLoaderSecondary.cbv(1244803), columnName);
            }
            else if (StringEquality.AreEqual(columnName, EncodedResourceLoaderSecondary.cbv(1232685)))
            {
                message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125404, true, 1232857, 1232925);
                query = StringConcatenator.Concat(EncodedResourceLoaderSecondary.cbv(1240253), columnName);
            }
            else if (StringEquality.AreEqual(columnName, EncodedResourceLoaderSecondary.cbv(1232708)))
            {
                message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125436, true, 1232857, 1232925);
                query = StringConcatenator.Concat(EncodedResourceLoaderSecondary.cbv(1242331), columnName);
            }
            else if (StringEquality.AreEqual(columnName, EncodedResourceLoaderSecondary.cbv(1232171)))
            {
                if (isPrimaryProvider)
                {
                    message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125468, true, 1232857, 1232925);
                }
                else
                {
                    message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125500, true, 1232857, 1232925);
                }
                query = StringConcatenator.Concat(EncodedResourceLoaderSecondary.cbv(1247417), columnName);
            }
            else if (StringEquality.AreEqual(columnName, EncodedResourceLoaderSecondary.cbv(1232241)))
            {
                if (isPrimaryProvider)
                {
                    message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125532, true, 1232857, 1232925);
                }
                else
                {
                    message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125564, true, 1232857, 1232925);
                }
                query = StringConcatenator.Concat(EncodedResourceLoaderSecondary.cbv(1247417), columnName);
            }
            else if (StringEquality.AreEqual(columnName, EncodedResourceLoaderSecondary.cbv(49473)))
            {
                if (isPrimaryProvider)
                {
                    message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125596, false, 1232857, 1232925);
                }
                else
                {
                    message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125624, false, 1232857, 1232925);
                }
                query = StringConcatenator.Concat(EncodedResourceLoaderSecondary.cbv(1248759), columnName);
            }
            else if (StringEquality.AreEqual(columnName, EncodedResourceLoaderSecondary.cbv(1232336)))
            {
                if (isPrimaryProvider)
                {
                    message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125652, true, 1232857, 1232925);
                }
                else
                {
                    message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125684, true, 1232857, 1232925);
                }
                query = StringConcatenator.Concat(EncodedResourceLoaderSecondary.cbv(1249449), columnName);
            }
            else if (StringEquality.AreEqual(columnName, EncodedResourceLoaderSecondary.cbv(1232412)))
            {
                if (isPrimaryProvider)
                {
                    message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125716, true, 1232857, 1232925);
                }
                else
                {
                    message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125748, true, 1232857, 1232925);
                }
                query = StringConcatenator.Concat(EncodedResourceLoaderSecondary.cbv(1249869), columnName);
            }
            else if (StringEquality.AreEqual(columnName, EncodedResourceLoaderSecondary.cbv(1232480)))
            {
                if (isPrimaryProvider)
                {
                    message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125780, false, 1232857, 1232925);
                }
                else
                {
                    message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125808, false, 1232857, 1232925);
                }
                query = StringConcatenator.Concat(EncodedResourceLoaderSecondary.cbv(1250365), columnName);
            }
            else if (StringEquality.AreEqual(columnName, EncodedResourceLoaderSecondary.cbv(1232542)))
            {
                if (isPrimaryProvider)
                {
                    message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125836, false, 1232857, 1232925);
                }
                else
                {
                    message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125864, false, 1232857, 1232925);
                }
                query = StringConcatenator.Concat(EncodedResourceLoaderSecondary.cbv(1250365), columnName);
            }
            else if (StringEquality.AreEqual(columnName, EncodedResourceLoaderSecondary.cbv(1232616)))
            {
                if (isPrimaryProvider)
                {
                    message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125892, false, 1232857, 1232925);
                }
                else
                {
                    message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125920, false, 1232857, 1232925);
                }
                query = StringConcatenator.Concat(EncodedResourceLoaderSecondary.cbv(1250841), columnName);
            }
            else if (StringEquality.AreEqual(columnName, EncodedResourceLoaderSecondary.cbv(628017)))
            {
                if (isPrimaryProvider)
                {
                    message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125948, true, 1232818, 1232896);
                }
                else
                {
                    message = AppendIdentifier(message, appendIdentifier, documentNumber, identifier, 125980, true, 1232818, 1232896);
                }
                query = StringConcatenator.Concat(EncodedResourceLoaderSecondary.cbv(1251113), columnName);
            }

            // source is a loaded lead-in followed by one of two forms. If the trimmed alias
            // (ErrorMessage from the caller) is empty, a fixed loaded string follows. Otherwise
            // the trimmed alias goes through EscapeSqlLiteral and is formatted between loaded
            // pieces.
            source = StringConcatenator.Concat(EncodedResourceLoaderSecondary.cbv(1251553), StringLength.Of(Converter.ToTrimmedText(alias)) == 0 ? EncodedResourceLoaderSecondary.cbv(1251566) : StringFormatter.Format(EncodedResourceLoaderSecondary.cbv(609582), EscapeSqlLiteral(Converter.ToTrimmedText(alias)), EncodedResourceLoaderSecondary.cbv(457402)));

            // A loaded closing piece is appended once, after all filters, so it ends the message
            // on every path.
            message = StringConcatenator.Concat(message, EncodedResourceLoaderSecondary.cbv(1233338));

            // The template is the prefix plus the column name; message and source are passed to it
            // as the first and second format arguments.
            query = StringFormatter.Format(query, message, source);

            return query;
        }

        /// <summary>
        /// Returns message extended by a document/identifier filter. hasDocument is true when the
        /// normalized, escaped documentNumber contains a loaded marker string. The method reads
        /// loader keys keyBase through keyBase+28 in steps of 4, and the call sites space their
        /// bases so these ranges do not overlap.
        /// </summary>
        private string AppendIdentifier(string message, bool appendIdentifier, string documentNumber, string identifier, int keyBase, bool appendBareIdentifier, int separatorKey, int bareIdentifierKey)
        {
            string normalizedDocument = EscapeSqlLiteral(ClientNameNormalizer.Normalize(documentNumber));
            bool hasDocument = Matcher.Contains(normalizedDocument, EncodedResourceLoaderSecondary.cbv(605451));

            if (appendIdentifier)
            {
                if (hasDocument)
                {
                    string suffix;
                    // The document is always added here. The identifier is joined to it only when
                    // its trimmed length exceeds the threshold loaded at keyBase. Example: were
                    // that threshold 0, an empty or all-space identifier would give only the
                    // document between the opening and closing pieces.
                    if (StringLength.Of(Converter.ToTrimmedText(identifier)) <= EncodedResourceLoader.cbe(keyBase))
                    {
                        suffix = StringFormatter.Format(EncodedResourceLoaderSecondary.cbv(1232784), normalizedDocument, EncodedResourceLoaderSecondary.cbv(1232805));
                    }
                    else
                    {
                        // The array length and each slot index come from the loader at keyBase+4
                        // through keyBase+24. The slots hold the opening piece, document,
                        // separator, escaped identifier and closing piece. The identifier is
                        // escaped as given, while the length test above used its trimmed form.
                        string[] parts = new string[EncodedResourceLoader.cbe(keyBase + 4)];
                        parts[EncodedResourceLoader.cbe(keyBase + 8)] = EncodedResourceLoaderSecondary.cbv(1232784);
                        parts[EncodedResourceLoader.cbe(keyBase + 12)] = normalizedDocument;
                        parts[EncodedResourceLoader.cbe(keyBase + 16)] = EncodedResourceLoaderSecondary.cbv(separatorKey);
                        parts[EncodedResourceLoader.cbe(keyBase + 20)] = EscapeSqlLiteral(identifier);
                        parts[EncodedResourceLoader.cbe(keyBase + 24)] = EncodedResourceLoaderSecondary.cbv(1232805);
                        suffix = StringConcatenator.Concat(parts);
                    }
                    return StringConcatenator.Concat(message, suffix);
                }

                // With no document marker, the bare identifier is appended only at call sites that
                // pass appendBareIdentifier true, and only when its trimmed length exceeds the
                // threshold at keyBase+28. Otherwise message comes back unchanged.
                if (appendBareIdentifier)
                {
                    return StringConcatenator.Concat(message, StringLength.Of(Converter.ToTrimmedText(identifier)) > EncodedResourceLoader.cbe(keyBase + 28) ? StringFormatter.Format(EncodedResourceLoaderSecondary.cbv(bareIdentifierKey), EscapeSqlLiteral(identifier), EncodedResourceLoaderSecondary.cbv(1232805)) : "");
                }

                return message;
            }

            // When appendIdentifier is false, identifier is never used. A document marker still
            // adds the document through Replacer.ReplaceAndAppend, with the same opening and
            // closing pieces as above.
            if (hasDocument)
            {
                return Replacer.ReplaceAndAppend(message, EncodedResourceLoaderSecondary.cbv(1232784), normalizedDocument, EncodedResourceLoaderSecondary.cbv(1232805));
            }

            return message;
        }
    }
}
