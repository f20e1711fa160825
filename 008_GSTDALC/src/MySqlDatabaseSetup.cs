/*
 * Builds the text, type and parameters of a MySqlCommand from an EntityBaseNew so that a caller
 * can execute the statement for that entity. Each builder reads the entity through helper readers
 * that act on its current property and advances it with EntityNextChecker.MoveNext. The entity
 * therefore carries a property cursor that these loops consume, and properties before its current
 * position are never read. The entity key and operation value choose the branch, and command text
 * is assembled from the table name, property names and fragments fetched from
 * EncodedResourceLoaderSecondary. Results are written into the caller's command by ref, and
 * failures inside the try blocks are logged and reported through the returned flag.
 */
namespace GSTDALC
{
    using GSTEntity;
    using MySql.Data.MySqlClient;
    using Support;
    using System;
    using System.Data;
    using System.Text;
    using BrasatiaException;

    [Serializable]
    internal sealed partial class MySqlDatabaseSetup
    {
        /// <summary>
        /// Uses the MySqlParameter(name, type) constructor and then assigns Value, so the declared
        /// type always comes from the caller and is not inferred from the value. For example,
        /// CreateParameter("n", 42L, MySqlDbType.Int64) gives a parameter named n, typed Int64,
        /// holding 42. Every builder below adds its parameters through this method.
        /// </summary>
        public static MySqlParameter CreateParameter(string strKeyName, object objKeyValue, MySqlDbType enumKeyDbType)
        {
            MySqlParameter mysqlParam = new MySqlParameter(strKeyName, enumKeyDbType);
            mysqlParam.Value = objKeyValue;
            return mysqlParam;
        }

        /// <summary>
        /// Picks one of three command shapes. A zero key builds a column list and a value list. A
        /// nonzero key whose operation equals one loaded value builds a statement ending with the
        /// id. Any other operation, except a second loaded value, builds one name-fragment-name
        /// entry per property. When the key is nonzero and the operation equals that second value,
        /// nothing is built and the initial flag is returned.
        /// </summary>
        public static bool SaveEntity(EntityBaseNew objEntityBase, ref MySqlCommand objCommand)
        {
            // The result starts as a comparison of a loaded integer with zero. Only the catch
            // blocks change it, each from its own loaded integer, so a run without exceptions
            // returns this starting value.
            bool boolIsError = EncodedResourceLoader.GetInt(160860) != 0;
            StringBuilder sbInsert = new StringBuilder();
            StringBuilder sbValues = new StringBuilder();
            // Created before any branch, but used only by the catch blocks for logging.
            BrasatiaException exceptionObject = ErrorLogFactory.Create();
            object objParamValue = null;
            // A key of exactly zero selects the column-and-value path. Every other key falls
            // through to the operation tests below.
            if (EntityKeyReader.GetKey(objEntityBase) == 0L)
            {
                // The opening fragment, the table name and a closing fragment start the column
                // list. The value list gets its own opening fragment, and the two builders are
                // joined only after the loop.
                sbInsert.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(494580), EntityTableNameReader.GetTableName(objEntityBase), EncodedResourceLoaderSecondary.GetString(557390)));
                sbValues.Append(EncodedResourceLoaderSecondary.GetString(557397));
                bool boolEntityFlag = EntityFlagReader.GetFlag(objEntityBase);
                // This counter only decides whether a property takes the first-column form
                // (counter is zero) or the later-column form. It starts from a loaded integer.
                int intFieldCount = EncodedResourceLoader.GetInt(160864);
                try
                {
                    // This is a do-while, so the current property is processed before MoveNext is
                    // first called. At least one property is read even if the cursor has nothing
                    // after it.
                    do
                    {
                        // A null value drops the property entirely: no column, no value entry and
                        // no parameter. The counter also stays unchanged, so the next non-null
                        // property can still take the first-column form.
                        if (EntityValueReader.GetValue(objEntityBase) != null)
                        {
                            // A master property is wrapped in a leading and a trailing fragment in
                            // both builders, and the counter is not touched. Unlike UpdateEntity
                            // and SaveEntityWithDetails, this path does not skip the property
                            // whose name matches the id name.
                            if (EntityIsMasterChecker.Check(objEntityBase))
                            {
                                sbInsert.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(557423), PropertyNameGetter.GetPropertyName(objEntityBase), EncodedResourceLoaderSecondary.GetString(557416)));
                                sbValues.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(1547613), PropertyNameGetter.GetPropertyName(objEntityBase), EncodedResourceLoaderSecondary.GetString(557416)));
                            }
                            else if (intFieldCount == 0)
                            {
                                // For the first column, the property name is followed by a
                                // fragment. The value entry embeds exactly the parameter name that
                                // is built for this property further down, which is the parameter
                                // prefix plus the property name.
                                sbInsert.Append(string.Concat(PropertyNameGetter.GetPropertyName(objEntityBase), EncodedResourceLoaderSecondary.GetString(557439)));
                                sbValues.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(1547632), PropertyNameGetter.GetPropertyName(objEntityBase), EncodedResourceLoaderSecondary.GetString(557439)));
                                // After the counter is raised by the loaded increment, later
                                // properties take the else branch, provided that increment is
                                // nonzero.
                                intFieldCount += EncodedResourceLoader.GetInt(160868);
                            }
                            else
                            {
                                // Later columns get a leading fragment. Their value entry starts
                                // with a fragment that differs from the parameter-name prefix used
                                // for the first column.
                                sbInsert.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(557423), PropertyNameGetter.GetPropertyName(objEntityBase)));
                                sbValues.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(1547613), PropertyNameGetter.GetPropertyName(objEntityBase)));
                            }
                            // The type is compared as an int against a loaded value. For that one
                            // type, a value whose normalized string form has length zero is
                            // replaced by the empty string, and every other value is passed
                            // unchanged as the original object.
                            if ((int)CursorPropertyMySqlTypeReader.GetDbType(objEntityBase) == EncodedResourceLoader.GetInt(160872))
                            {
                                if (Converter.Normalize(Convert.ToString(EntityValueReader.GetValue(objEntityBase))).Length == 0)
                                {
                                    objParamValue = "";
                                }
                                else
                                {
                                    objParamValue = EntityValueReader.GetValue(objEntityBase);
                                }
                            }
                            else
                            {
                                objParamValue = EntityValueReader.GetValue(objEntityBase);
                            }
                            // The parameter is named with the prefix plus the property name and
                            // typed by the cursor's current property. All the reads for one
                            // property happen before MoveNext, so they refer to the same property.
                            objCommand.Parameters.Add(CreateParameter(string.Concat(EncodedResourceLoaderSecondary.GetString(1547632), PropertyNameGetter.GetPropertyName(objEntityBase)), objParamValue, CursorPropertyMySqlTypeReader.GetDbType(objEntityBase)));
                        }
                    }
                    while (EntityNextChecker.MoveNext(objEntityBase));
                    // CommandType is cast from a loaded integer. The text is the column builder, a
                    // joining fragment, the value builder and a closing fragment, in that order.
                    objCommand.CommandType = (CommandType)EncodedResourceLoader.GetInt(160876);
                    objCommand.CommandText = string.Concat(sbInsert.ToString(), EncodedResourceLoaderSecondary.GetString(2494), sbValues.ToString(), EncodedResourceLoaderSecondary.GetString(1254));
                    sbInsert = null;
                    sbValues = null;
                }
                catch (Exception e)
                {
                    // The exception is formatted and logged, an activity entry is written, and
                    // nothing is rethrown. Parameters added before the failure stay in
                    // objCommand.Parameters, and CommandText keeps whatever it held before, so
                    // callers have to check the returned flag before executing.
                    boolIsError = EncodedResourceLoader.GetInt(160880) != 0;
                    ErrorLogger.Log(exceptionObject, Convert.ToString(ExceptionFormatter.Format(e)));
                    ActivityLogger.Log(exceptionObject, EncodedResourceLoaderSecondary.GetString(1009));
                }
            }
            else if (EntityOperationReader.GetOperation(objEntityBase) == EncodedResourceLoader.GetInt(160884))
            {
                // This branch collects no per-property parameters. It scans the properties for the
                // id value and for the property whose name equals the entity's own name.
                sbInsert.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(557516), EntityTableNameReader.GetTableName(objEntityBase), EncodedResourceLoaderSecondary.GetString(557531)));
                bool boolEntityFlag = EntityFlagReader.GetFlag(objEntityBase);
                // Starts from a loaded integer and is replaced only if the id-named property is
                // reached before the loop stops.
                long lngId = EncodedResourceLoader.GetInt(160888);
                int intFieldCount = EncodedResourceLoader.GetInt(160892);
                try
                {
                    do
                    {
                        // Only the property name is passed through Converter.Normalize; the loaded
                        // id name is compared as fetched, and string.Equals is ordinal and
                        // case-sensitive.
                        if (string.Equals(Converter.Normalize(PropertyNameGetter.GetPropertyName(objEntityBase)), EncodedResourceLoaderSecondary.GetString(494500)))
                        {
                            // Convert.ToInt64 turns a value of "42" into 42 and a null into 0. A
                            // non-numeric string throws FormatException, which the catch below
                            // handles.
                            lngId = Convert.ToInt64(EntityValueReader.GetValue(objEntityBase));
                        }
                        else
                        {
                            // When the normalized entity name equals the normalized property name,
                            // that name and a fragment are appended and the loop is left with
                            // break. Break skips MoveNext, so properties after the match are never
                            // read. If the properties are ordered id then match, lngId takes the
                            // id value; if ordered match then id, lngId keeps its starting value.
                            if (string.Equals(Converter.Normalize(EntityNameReader.GetName(objEntityBase)), Converter.Normalize(PropertyNameGetter.GetPropertyName(objEntityBase))))
                            {
                                sbInsert.Append(string.Concat(PropertyNameGetter.GetPropertyName(objEntityBase), EncodedResourceLoaderSecondary.GetString(1547645)));
                                break;
                            }
                            intFieldCount += EncodedResourceLoader.GetInt(160896);
                        }
                    }
                    while (EntityNextChecker.MoveNext(objEntityBase));
                    // Only the id is bound as a parameter, typed by casting a loaded integer to
                    // MySqlDbType.
                    sbInsert.Append(EncodedResourceLoaderSecondary.GetString(1547664));
                    objCommand.Parameters.Add(CreateParameter(EncodedResourceLoaderSecondary.GetString(1547705), lngId, (MySqlDbType)EncodedResourceLoader.GetInt(160900)));
                    objCommand.CommandType = (CommandType)EncodedResourceLoader.GetInt(160904);
                    // The id also goes into the text as digits: with lngId 42, the text is the
                    // builder, a fragment, "42" and another fragment. The bound parameter and the
                    // literal therefore carry the same number.
                    objCommand.CommandText = string.Concat(sbInsert.ToString(), EncodedResourceLoaderSecondary.GetString(557589), lngId.ToString(), EncodedResourceLoaderSecondary.GetString(557610));
                    sbInsert = null;
                }
                catch (Exception e)
                {
                    boolIsError = EncodedResourceLoader.GetInt(160908) != 0;
                    ErrorLogger.Log(exceptionObject, Convert.ToString(ExceptionFormatter.Format(e)));
                    ActivityLogger.Log(exceptionObject, EncodedResourceLoaderSecondary.GetString(1009));
                }
            }
            else if (EntityOperationReader.GetOperation(objEntityBase) != EncodedResourceLoader.GetInt(160912))
            {
                // This branch writes one entry per non-id property and binds each one. It uses the
                // same opening fragments as the branch above.
                sbInsert.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(557516), EntityTableNameReader.GetTableName(objEntityBase), EncodedResourceLoaderSecondary.GetString(557531)));
                bool boolEntityFlag = EntityFlagReader.GetFlag(objEntityBase);
                long lngId = EncodedResourceLoader.GetInt(160916);
                int intFieldCount = EncodedResourceLoader.GetInt(160920);
                try
                {
                    do
                    {
                        // There is no break here, so the id can sit anywhere in the property
                        // order; lngId is only used after the loop ends.
                        if (string.Equals(Converter.Normalize(PropertyNameGetter.GetPropertyName(objEntityBase)), EncodedResourceLoaderSecondary.GetString(494500)))
                        {
                            lngId = Convert.ToInt64(EntityValueReader.GetValue(objEntityBase));
                        }
                        else
                        {
                            if (intFieldCount == 0)
                            {
                                // The first entry is the property name, a fragment, then the name
                                // again, and no leading fragment is used.
                                sbInsert.Append(string.Concat(PropertyNameGetter.GetPropertyName(objEntityBase), EncodedResourceLoaderSecondary.GetString(1547722), PropertyNameGetter.GetPropertyName(objEntityBase)));
                                intFieldCount += EncodedResourceLoader.GetInt(160924);
                            }
                            else
                            {
                                // For later entries, the array size and the four slot indexes are
                                // all loaded integers. string.Concat(object[]) joins the slots in
                                // index order and treats any unfilled slot as empty, so the order
                                // of the pieces depends on those loaded values.
                                object[] objParts = new object[EncodedResourceLoader.GetInt(160928)];
                                objParts[EncodedResourceLoader.GetInt(160932)] = EncodedResourceLoaderSecondary.GetString(557423);
                                objParts[EncodedResourceLoader.GetInt(160936)] = PropertyNameGetter.GetPropertyName(objEntityBase);
                                objParts[EncodedResourceLoader.GetInt(160940)] = EncodedResourceLoaderSecondary.GetString(1547722);
                                objParts[EncodedResourceLoader.GetInt(160944)] = PropertyNameGetter.GetPropertyName(objEntityBase);
                                sbInsert.Append(string.Concat(objParts));
                            }
                            // This branch has no null filter, so null values reach this point and
                            // are bound too. For the matching type, the value is sent as a string,
                            // while the column-and-value path sends the original object.
                            if ((int)CursorPropertyMySqlTypeReader.GetDbType(objEntityBase) == EncodedResourceLoader.GetInt(160948))
                            {
                                // The || short-circuits: the normalized-length test runs only when
                                // EmptyChecker reports the text as not empty. Either test being
                                // true sends the empty string.
                                if (EmptyChecker.IsEmpty(ParameterValueHelper.GetText(EntityValueReader.GetValue(objEntityBase))) || Converter.Normalize(Convert.ToString(EntityValueReader.GetValue(objEntityBase))).Length == 0)
                                {
                                    objParamValue = "";
                                }
                                else
                                {
                                    objParamValue = Convert.ToString(EntityValueReader.GetValue(objEntityBase));
                                }
                            }
                            else
                            {
                                objParamValue = EntityValueReader.GetValue(objEntityBase);
                            }
                            // Every non-id property gets a parameter here, each named with the
                            // shared prefix and typed from the cursor.
                            objCommand.Parameters.Add(CreateParameter(string.Concat(EncodedResourceLoaderSecondary.GetString(1547632), PropertyNameGetter.GetPropertyName(objEntityBase)), objParamValue, CursorPropertyMySqlTypeReader.GetDbType(objEntityBase)));
                        }
                    }
                    while (EntityNextChecker.MoveNext(objEntityBase));
                    // The tail is the same as the branch above: a closing fragment, the id
                    // parameter, then the id digits placed between two fragments.
                    sbInsert.Append(EncodedResourceLoaderSecondary.GetString(1547664));
                    objCommand.Parameters.Add(CreateParameter(EncodedResourceLoaderSecondary.GetString(1547705), lngId, (MySqlDbType)EncodedResourceLoader.GetInt(160952)));
                    objCommand.CommandType = (CommandType)EncodedResourceLoader.GetInt(160956);
                    objCommand.CommandText = string.Concat(sbInsert.ToString(), EncodedResourceLoaderSecondary.GetString(557589), lngId.ToString(), EncodedResourceLoaderSecondary.GetString(557610));
                    sbInsert = null;
                }
                catch (Exception e)
                {
                    boolIsError = EncodedResourceLoader.GetInt(160960) != 0;
                    ErrorLogger.Log(exceptionObject, Convert.ToString(ExceptionFormatter.Format(e)));
                    ActivityLogger.Log(exceptionObject, EncodedResourceLoaderSecondary.GetString(1009));
                }
            }
            // A branch that built nothing still returns the initial flag, and it leaves objCommand
            // untouched.
            return boolIsError;
        }

        /// <summary>
        /// A zero key builds the same column-and-value shape as SaveEntity. This version skips the
        /// id-named property, keeps null master properties, and takes types from MySqlTypeMapper.
        /// For a nonzero key, the id is read once and then the operation value selects one of four
        /// shapes.
        /// </summary>
        public static bool UpdateEntity(EntityBaseNew objEntityBase, ref MySqlCommand objCommand)
        {
            bool boolIsError = EncodedResourceLoader.GetInt(160964) != 0;
            StringBuilder sbInsert = new StringBuilder();
            StringBuilder sbValues = new StringBuilder();
            BrasatiaException exceptionObject = ErrorLogFactory.Create();
            object objParamValue = null;
            // The same zero-key test as SaveEntity. The else branch reads the id before any
            // operation test.
            if (EntityKeyReader.GetKey(objEntityBase) == 0L)
            {
                sbInsert.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(494580), EntityTableNameReader.GetTableName(objEntityBase), EncodedResourceLoaderSecondary.GetString(557390)));
                sbValues.Append(EncodedResourceLoaderSecondary.GetString(557397));
                bool boolEntityFlag = EntityFlagReader.GetFlag(objEntityBase);
                int intFieldCount = EncodedResourceLoader.GetInt(160968);
                try
                {
                    do
                    {
                        // For a null master property, a bare fragment is appended to both builders
                        // and no parameter is added. A null non-master property is dropped.
                        if (EntityValueReader.GetValue(objEntityBase) == null)
                        {
                            if (EntityIsMasterChecker.Check(objEntityBase))
                            {
                                sbInsert.Append(EncodedResourceLoaderSecondary.GetString(557416));
                                sbValues.Append(EncodedResourceLoaderSecondary.GetString(557416));
                            }
                        }
                        else
                        {
                            // A non-null master property is wrapped in the same fragments as in
                            // SaveEntity, and the counter is left alone.
                            if (EntityIsMasterChecker.Check(objEntityBase))
                            {
                                sbInsert.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(557423), PropertyNameGetter.GetPropertyName(objEntityBase), EncodedResourceLoaderSecondary.GetString(557416)));
                                sbValues.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(1547613), PropertyNameGetter.GetPropertyName(objEntityBase), EncodedResourceLoaderSecondary.GetString(557416)));
                            }
                            else
                            {
                                // In a do-while, continue jumps to the MoveNext condition, so the
                                // cursor still advances. The id-named property gets no column, no
                                // value entry and no parameter.
                                if (string.Equals(Converter.Normalize(PropertyNameGetter.GetPropertyName(objEntityBase)), EncodedResourceLoaderSecondary.GetString(494500)))
                                {
                                    continue;
                                }
                                if (intFieldCount == 0)
                                {
                                    sbInsert.Append(string.Concat(PropertyNameGetter.GetPropertyName(objEntityBase), EncodedResourceLoaderSecondary.GetString(557439)));
                                    sbValues.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(1547632), PropertyNameGetter.GetPropertyName(objEntityBase), EncodedResourceLoaderSecondary.GetString(557439)));
                                    intFieldCount += EncodedResourceLoader.GetInt(160972);
                                }
                                else
                                {
                                    sbInsert.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(557423), PropertyNameGetter.GetPropertyName(objEntityBase)));
                                    sbValues.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(1547613), PropertyNameGetter.GetPropertyName(objEntityBase)));
                                }
                            }
                            // The type is looked up by entity and property name. The same lookup
                            // runs again when the parameter is created, so both calls have to
                            // agree.
                            if ((int)MySqlTypeMapper.GetDbType(objEntityBase, PropertyNameGetter.GetPropertyName(objEntityBase)) == EncodedResourceLoader.GetInt(160976))
                            {
                                // When the normalized string form is empty, the value becomes the
                                // empty string; otherwise the original object is kept.
                                if (Converter.Normalize(Convert.ToString(EntityValueReader.GetValue(objEntityBase))).Length == 0)
                                {
                                    objParamValue = "";
                                }
                                else
                                {
                                    objParamValue = EntityValueReader.GetValue(objEntityBase);
                                }
                            }
                            else
                            {
                                objParamValue = EntityValueReader.GetValue(objEntityBase);
                            }
                            // Master and non-master non-null properties both reach this point and
                            // are bound under the prefix plus their name.
                            objCommand.Parameters.Add(CreateParameter(string.Concat(EncodedResourceLoaderSecondary.GetString(1547632), PropertyNameGetter.GetPropertyName(objEntityBase)), objParamValue, MySqlTypeMapper.GetDbType(objEntityBase, PropertyNameGetter.GetPropertyName(objEntityBase))));
                        }
                    }
                    while (EntityNextChecker.MoveNext(objEntityBase));
                    // The text is the two builders joined by a fragment and closed by another
                    // fragment, the same as in SaveEntity.
                    objCommand.CommandType = (CommandType)EncodedResourceLoader.GetInt(160980);
                    objCommand.CommandText = string.Concat(sbInsert.ToString(), EncodedResourceLoaderSecondary.GetString(2494), sbValues.ToString(), EncodedResourceLoaderSecondary.GetString(1254));
                    sbInsert = null;
                    sbValues = null;
                }
                catch (Exception e)
                {
                    // The failure is logged and swallowed. Parameters already added remain on the
                    // command.
                    boolIsError = EncodedResourceLoader.GetInt(160984) != 0;
                    ErrorLogger.Log(exceptionObject, Convert.ToString(ExceptionFormatter.Format(e)));
                    ActivityLogger.Log(exceptionObject, EncodedResourceLoaderSecondary.GetString(1009));
                }
            }
            else
            {
                // The id is read before any operation test and outside every try block. A value
                // that Convert.ToInt64 cannot parse therefore throws to the caller instead of
                // setting the flag.
                long lngId = EncodedResourceLoader.GetInt(160988);
                lngId = Convert.ToInt64(EntityIdReader.GetId(objEntityBase, EncodedResourceLoaderSecondary.GetString(494500)));
                // This shape has no loop and does not move the cursor. The text is built from the
                // table name, the entity name and fixed fragments, and the id is the only
                // parameter.
                if (EntityOperationReader.GetOperation(objEntityBase) == EncodedResourceLoader.GetInt(160992))
                {
                    sbInsert.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(557516), EntityTableNameReader.GetTableName(objEntityBase), EncodedResourceLoaderSecondary.GetString(557531)));
                    try
                    {
                        // The entity's own name, not a property name, is written here, followed by
                        // a fragment.
                        sbInsert.Append(string.Concat(EntityNameReader.GetName(objEntityBase), EncodedResourceLoaderSecondary.GetString(557542)));
                        sbInsert.Append(EncodedResourceLoaderSecondary.GetString(1547664));
                        objCommand.Parameters.Add(CreateParameter(EncodedResourceLoaderSecondary.GetString(1547705), lngId, (MySqlDbType)EncodedResourceLoader.GetInt(160996)));
                        objCommand.CommandType = (CommandType)EncodedResourceLoader.GetInt(161000);
                        objCommand.CommandText = string.Concat(sbInsert.ToString(), EncodedResourceLoaderSecondary.GetString(557589), lngId.ToString(), EncodedResourceLoaderSecondary.GetString(557610));
                        sbInsert = null;
                    }
                    catch (Exception e)
                    {
                        boolIsError = EncodedResourceLoader.GetInt(161004) != 0;
                        ErrorLogger.Log(exceptionObject, Convert.ToString(ExceptionFormatter.Format(e)));
                        ActivityLogger.Log(exceptionObject, EncodedResourceLoaderSecondary.GetString(1009));
                    }
                }
                else if (EntityOperationReader.GetOperation(objEntityBase) == EncodedResourceLoader.GetInt(161008))
                {
                    // This shape opens with a different fragment and the table name, without the
                    // trailing fragment used by the other nonzero-key shapes, and it binds only
                    // the id.
                    sbInsert.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(557629), EntityTableNameReader.GetTableName(objEntityBase)));
                    try
                    {
                        sbInsert.Append(EncodedResourceLoaderSecondary.GetString(1547664));
                        objCommand.Parameters.Add(CreateParameter(EncodedResourceLoaderSecondary.GetString(1547705), lngId, (MySqlDbType)EncodedResourceLoader.GetInt(161012)));
                        objCommand.CommandType = (CommandType)EncodedResourceLoader.GetInt(161016);
                        // The id again appears both as a bound parameter and as literal digits at
                        // the end of the text.
                        objCommand.CommandText = string.Concat(sbInsert.ToString(), EncodedResourceLoaderSecondary.GetString(557589), lngId.ToString(), EncodedResourceLoaderSecondary.GetString(557610));
                        sbInsert = null;
                    }
                    catch (Exception e)
                    {
                        boolIsError = EncodedResourceLoader.GetInt(161020) != 0;
                        ErrorLogger.Log(exceptionObject, Convert.ToString(ExceptionFormatter.Format(e)));
                        ActivityLogger.Log(exceptionObject, EncodedResourceLoaderSecondary.GetString(1009));
                    }
                }
                else if (EntityOperationReader.GetOperation(objEntityBase) == EncodedResourceLoader.GetInt(161024))
                {
                    // For every non-id property this shape writes an entry, but only when
                    // EntityPropertyChecker accepts the property.
                    int intFieldCount = EncodedResourceLoader.GetInt(161028);
                    sbInsert.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(557516), EntityTableNameReader.GetTableName(objEntityBase), EncodedResourceLoaderSecondary.GetString(557531)));
                    bool boolEntityFlag = EntityFlagReader.GetFlag(objEntityBase);
                    try
                    {
                        // The id is read a second time with the same arguments, this time inside
                        // the try.
                        lngId = Convert.ToInt64(EntityIdReader.GetId(objEntityBase, EncodedResourceLoaderSecondary.GetString(494500)));
                        do
                        {
                            // Properties whose normalized name equals the id name are passed over
                            // without an entry or a parameter.
                            if (!string.Equals(Converter.Normalize(PropertyNameGetter.GetPropertyName(objEntityBase)), EncodedResourceLoaderSecondary.GetString(494500)))
                            {
                                if (intFieldCount == 0)
                                {
                                    // A rejected property leaves through continue before anything
                                    // is appended. The counter stays unchanged and MoveNext still
                                    // runs, so the next accepted property can take the first-entry
                                    // form.
                                    if (!EntityPropertyChecker.Check(objEntityBase, PropertyNameGetter.GetPropertyName(objEntityBase)))
                                    {
                                        continue;
                                    }
                                    sbInsert.Append(string.Concat(PropertyNameGetter.GetPropertyName(objEntityBase), EncodedResourceLoaderSecondary.GetString(1547722), PropertyNameGetter.GetPropertyName(objEntityBase)));
                                    intFieldCount += EncodedResourceLoader.GetInt(161032);
                                }
                                else
                                {
                                    // The same gate applies to later entries, so rejected
                                    // properties never get a parameter.
                                    if (!EntityPropertyChecker.Check(objEntityBase, PropertyNameGetter.GetPropertyName(objEntityBase)))
                                    {
                                        continue;
                                    }
                                    sbInsert.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(557423), PropertyNameGetter.GetPropertyName(objEntityBase), EncodedResourceLoaderSecondary.GetString(1547722), PropertyNameGetter.GetPropertyName(objEntityBase)));
                                }
                                // Here an empty text value is replaced by the fragment that also
                                // joins the column and value builders, not by the empty string
                                // used in the other branches.
                                if ((int)MySqlTypeMapper.GetDbType(objEntityBase, PropertyNameGetter.GetPropertyName(objEntityBase)) == EncodedResourceLoader.GetInt(161036))
                                {
                                    if (EmptyChecker.IsEmpty(ParameterValueHelper.GetText(EntityValueReader.GetValue(objEntityBase))) || Converter.Normalize(Convert.ToString(EntityValueReader.GetValue(objEntityBase))).Length == 0)
                                    {
                                        objParamValue = EncodedResourceLoaderSecondary.GetString(2494);
                                    }
                                    else
                                    {
                                        objParamValue = Convert.ToString(EntityValueReader.GetValue(objEntityBase));
                                    }
                                }
                                else
                                {
                                    objParamValue = EntityValueReader.GetValue(objEntityBase);
                                }
                                // Each accepted property is bound under the prefix plus its name,
                                // typed by MySqlTypeMapper.
                                objCommand.Parameters.Add(CreateParameter(string.Concat(EncodedResourceLoaderSecondary.GetString(1547632), PropertyNameGetter.GetPropertyName(objEntityBase)), objParamValue, MySqlTypeMapper.GetDbType(objEntityBase, PropertyNameGetter.GetPropertyName(objEntityBase))));
                            }
                        }
                        while (EntityNextChecker.MoveNext(objEntityBase));
                        // The closing fragment is followed by the id parameter and the id digits,
                        // the same tail as the other assignment shapes.
                        sbInsert.Append(EncodedResourceLoaderSecondary.GetString(1547664));
                        objCommand.Parameters.Add(CreateParameter(EncodedResourceLoaderSecondary.GetString(1547705), lngId, (MySqlDbType)EncodedResourceLoader.GetInt(161040)));
                        objCommand.CommandType = (CommandType)EncodedResourceLoader.GetInt(161044);
                        objCommand.CommandText = string.Concat(sbInsert.ToString(), EncodedResourceLoaderSecondary.GetString(557589), lngId.ToString(), EncodedResourceLoaderSecondary.GetString(557610));
                        sbInsert = null;
                    }
                    catch (Exception e)
                    {
                        boolIsError = EncodedResourceLoader.GetInt(161048) != 0;
                        ErrorLogger.Log(exceptionObject, Convert.ToString(ExceptionFormatter.Format(e)));
                        ActivityLogger.Log(exceptionObject, EncodedResourceLoaderSecondary.GetString(1009));
                    }
                }
                else
                {
                    // This shape serves any operation value not matched above. It has no
                    // EntityPropertyChecker gate and uses the id read before the operation tests.
                    sbInsert.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(557516), EntityTableNameReader.GetTableName(objEntityBase), EncodedResourceLoaderSecondary.GetString(557531)));
                    bool boolEntityFlag = EntityFlagReader.GetFlag(objEntityBase);
                    int intFieldCount = EncodedResourceLoader.GetInt(161052);
                    try
                    {
                        do
                        {
                            // Only the id-named property is passed over; null values are still
                            // bound.
                            if (!string.Equals(Converter.Normalize(PropertyNameGetter.GetPropertyName(objEntityBase)), EncodedResourceLoaderSecondary.GetString(494500)))
                            {
                                if (intFieldCount == 0)
                                {
                                    sbInsert.Append(string.Concat(PropertyNameGetter.GetPropertyName(objEntityBase), EncodedResourceLoaderSecondary.GetString(1547722), PropertyNameGetter.GetPropertyName(objEntityBase)));
                                    intFieldCount += EncodedResourceLoader.GetInt(161056);
                                }
                                else
                                {
                                    sbInsert.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(557423), PropertyNameGetter.GetPropertyName(objEntityBase), EncodedResourceLoaderSecondary.GetString(1547722), PropertyNameGetter.GetPropertyName(objEntityBase)));
                                }
                                if ((int)MySqlTypeMapper.GetDbType(objEntityBase, PropertyNameGetter.GetPropertyName(objEntityBase)) == EncodedResourceLoader.GetInt(161060))
                                {
                                    // The || short-circuits. An empty result from either test
                                    // sends the empty string, otherwise the value's string form is
                                    // sent.
                                    if (EmptyChecker.IsEmpty(ParameterValueHelper.GetText(EntityValueReader.GetValue(objEntityBase))) || Converter.Normalize(Convert.ToString(EntityValueReader.GetValue(objEntityBase))).Length == 0)
                                    {
                                        objParamValue = "";
                                    }
                                    else
                                    {
                                        objParamValue = Convert.ToString(EntityValueReader.GetValue(objEntityBase));
                                    }
                                }
                                else
                                {
                                    objParamValue = EntityValueReader.GetValue(objEntityBase);
                                }
                                // Each non-id property is bound under the shared prefix and its
                                // mapped type.
                                objCommand.Parameters.Add(CreateParameter(string.Concat(EncodedResourceLoaderSecondary.GetString(1547632), PropertyNameGetter.GetPropertyName(objEntityBase)), objParamValue, MySqlTypeMapper.GetDbType(objEntityBase, PropertyNameGetter.GetPropertyName(objEntityBase))));
                            }
                        }
                        while (EntityNextChecker.MoveNext(objEntityBase));
                        // The tail is the same as the other assignment shapes, with the id both
                        // bound and written as digits.
                        sbInsert.Append(EncodedResourceLoaderSecondary.GetString(1547664));
                        objCommand.Parameters.Add(CreateParameter(EncodedResourceLoaderSecondary.GetString(1547705), lngId, (MySqlDbType)EncodedResourceLoader.GetInt(161064)));
                        objCommand.CommandType = (CommandType)EncodedResourceLoader.GetInt(161068);
                        objCommand.CommandText = string.Concat(sbInsert.ToString(), EncodedResourceLoaderSecondary.GetString(557589), lngId.ToString(), EncodedResourceLoaderSecondary.GetString(557610));
                        sbInsert = null;
                    }
                    catch (Exception e)
                    {
                        // The exception is logged and swallowed, and parameters added earlier
                        // remain.
                        boolIsError = EncodedResourceLoader.GetInt(161072) != 0;
                        ErrorLogger.Log(exceptionObject, Convert.ToString(ExceptionFormatter.Format(e)));
                        ActivityLogger.Log(exceptionObject, EncodedResourceLoaderSecondary.GetString(1009));
                    }
                }
            }
            // Returns the initial flag unless a catch block changed it.
            return boolIsError;
        }

        /// <summary>
        /// Builds something only for a nonzero key whose operation differs from one loaded value
        /// and equals another. Every other case returns the initial flag and leaves the command
        /// untouched.
        /// </summary>
        public static bool DeleteEntity(EntityBaseNew objEntityBase, ref MySqlCommand objCommand)
        {
            bool boolIsError = EncodedResourceLoader.GetInt(161076) != 0;
            StringBuilder sbSQL = new StringBuilder();
            BrasatiaException exceptionObject = ErrorLogFactory.Create();
            if (EntityKeyReader.GetKey(objEntityBase) != 0L)
            {
                // The id is converted outside the try, so a value that cannot be parsed throws to
                // the caller.
                long lngId = EncodedResourceLoader.GetInt(161080);
                lngId = Convert.ToInt64(EntityIdReader.GetId(objEntityBase, EncodedResourceLoaderSecondary.GetString(494500)));
                if (EntityOperationReader.GetOperation(objEntityBase) != EncodedResourceLoader.GetInt(161084))
                {
                    // This test is nested inside the inequality test, so both operation conditions
                    // must hold before any text is built.
                    if (EntityOperationReader.GetOperation(objEntityBase) == EncodedResourceLoader.GetInt(161088))
                    {
                        // The opening fragment and the table name are followed by a fragment that
                        // differs from the one the builders above end with.
                        sbSQL.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(557629), EntityTableNameReader.GetTableName(objEntityBase)));
                        try
                        {
                            sbSQL.Append(EncodedResourceLoaderSecondary.GetString(1547741));
                            objCommand.Parameters.Add(CreateParameter(EncodedResourceLoaderSecondary.GetString(1547705), lngId, (MySqlDbType)EncodedResourceLoader.GetInt(161092)));
                            objCommand.CommandType = (CommandType)EncodedResourceLoader.GetInt(161096);
                            // The text is the builder alone, without appended id digits, so the id
                            // reaches the statement only through the bound parameter.
                            objCommand.CommandText = sbSQL.ToString();
                            sbSQL = null;
                        }
                        catch (Exception e)
                        {
                            boolIsError = EncodedResourceLoader.GetInt(161100) != 0;
                            ErrorLogger.Log(exceptionObject, Convert.ToString(ExceptionFormatter.Format(e)));
                            ActivityLogger.Log(exceptionObject, EncodedResourceLoaderSecondary.GetString(1009));
                        }
                    }
                }
            }
            return boolIsError;
        }

        /// <summary>
        /// Uses the id passed in by the caller and checks neither key nor operation. It does not
        /// move the entity's cursor.
        /// </summary>
        public static bool DeleteEntityById(EntityBaseNew objEntityBase, ref MySqlCommand objCommand, long lngId)
        {
            bool boolIsError = EncodedResourceLoader.GetInt(161104) != 0;
            StringBuilder sbSQL = new StringBuilder();
            BrasatiaException exceptionObject = ErrorLogFactory.Create();
            // The table name is read outside the try, so an exception from that reader reaches the
            // caller.
            sbSQL.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(557629), EntityTableNameReader.GetTableName(objEntityBase)));
            try
            {
                // The column name comes from EntityIdKeyReader, not from the loaded id name used
                // by the other builders.
                sbSQL.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(557798), EntityIdKeyReader.GetIdKey(objEntityBase), EncodedResourceLoaderSecondary.GetString(1547782)));
                objCommand.Parameters.Add(CreateParameter(EncodedResourceLoaderSecondary.GetString(1547705), lngId, (MySqlDbType)EncodedResourceLoader.GetInt(161108)));
                objCommand.CommandType = (CommandType)EncodedResourceLoader.GetInt(161112);
                // The text is the builder alone, so the id is supplied only through the bound
                // parameter.
                objCommand.CommandText = sbSQL.ToString();
                sbSQL = null;
            }
            catch (Exception e)
            {
                boolIsError = EncodedResourceLoader.GetInt(161116) != 0;
                ErrorLogger.Log(exceptionObject, Convert.ToString(ExceptionFormatter.Format(e)));
                ActivityLogger.Log(exceptionObject, EncodedResourceLoaderSecondary.GetString(1009));
            }
            return boolIsError;
        }

        /// <summary>
        /// Zero keys follow the same column-and-value shape as UpdateEntity. An operation of
        /// literal 0 or of a loaded value builds the checker-gated assignment shape, another loaded
        /// value builds the short id-only shape, and any other operation leaves the command
        /// untouched.
        /// </summary>
        public static bool SaveEntityWithDetails(EntityBaseNew objEntityBase, ref MySqlCommand objCommand)
        {
            bool boolIsError = EncodedResourceLoader.GetInt(161120) != 0;
            StringBuilder sbInsert = new StringBuilder();
            StringBuilder sbValues = new StringBuilder();
            BrasatiaException exceptionObject = ErrorLogFactory.Create();
            object objParamValue = null;
            // Same zero-key test as the other builders.
            if (EntityKeyReader.GetKey(objEntityBase) == 0L)
            {
                sbInsert.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(494580), EntityTableNameReader.GetTableName(objEntityBase), EncodedResourceLoaderSecondary.GetString(557390)));
                sbValues.Append(EncodedResourceLoaderSecondary.GetString(557397));
                bool boolEntityFlag = EntityFlagReader.GetFlag(objEntityBase);
                int intFieldCount = EncodedResourceLoader.GetInt(161124);
                try
                {
                    do
                    {
                        // Null master properties get a bare fragment in both builders, and null
                        // non-master properties are dropped.
                        if (EntityValueReader.GetValue(objEntityBase) == null)
                        {
                            if (EntityIsMasterChecker.Check(objEntityBase))
                            {
                                sbInsert.Append(EncodedResourceLoaderSecondary.GetString(557416));
                                sbValues.Append(EncodedResourceLoaderSecondary.GetString(557416));
                            }
                        }
                        else
                        {
                            // A non-null master property is wrapped without touching the counter.
                            if (EntityIsMasterChecker.Check(objEntityBase))
                            {
                                sbInsert.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(557423), PropertyNameGetter.GetPropertyName(objEntityBase), EncodedResourceLoaderSecondary.GetString(557416)));
                                sbValues.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(1547613), PropertyNameGetter.GetPropertyName(objEntityBase), EncodedResourceLoaderSecondary.GetString(557416)));
                            }
                            else
                            {
                                // Continue still runs MoveNext, so the id-named property is
                                // skipped and the cursor still advances.
                                if (string.Equals(Converter.Normalize(PropertyNameGetter.GetPropertyName(objEntityBase)), EncodedResourceLoaderSecondary.GetString(494500)))
                                {
                                    continue;
                                }
                                if (intFieldCount == 0)
                                {
                                    sbInsert.Append(string.Concat(PropertyNameGetter.GetPropertyName(objEntityBase), EncodedResourceLoaderSecondary.GetString(557439)));
                                    sbValues.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(1547632), PropertyNameGetter.GetPropertyName(objEntityBase), EncodedResourceLoaderSecondary.GetString(557439)));
                                    intFieldCount += EncodedResourceLoader.GetInt(161128);
                                }
                                else
                                {
                                    sbInsert.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(557423), PropertyNameGetter.GetPropertyName(objEntityBase)));
                                    sbValues.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(1547613), PropertyNameGetter.GetPropertyName(objEntityBase)));
                                }
                            }
                            // Only this type has empty normalized strings replaced by the empty
                            // string; other values pass as objects.
                            if ((int)MySqlTypeMapper.GetDbType(objEntityBase, PropertyNameGetter.GetPropertyName(objEntityBase)) == EncodedResourceLoader.GetInt(161132))
                            {
                                if (Converter.Normalize(Convert.ToString(EntityValueReader.GetValue(objEntityBase))).Length == 0)
                                {
                                    objParamValue = "";
                                }
                                else
                                {
                                    objParamValue = EntityValueReader.GetValue(objEntityBase);
                                }
                            }
                            else
                            {
                                objParamValue = EntityValueReader.GetValue(objEntityBase);
                            }
                            // The mapped type is looked up again for the parameter, with the same
                            // entity and name as the comparison above.
                            objCommand.Parameters.Add(CreateParameter(string.Concat(EncodedResourceLoaderSecondary.GetString(1547632), PropertyNameGetter.GetPropertyName(objEntityBase)), objParamValue, MySqlTypeMapper.GetDbType(objEntityBase, PropertyNameGetter.GetPropertyName(objEntityBase))));
                        }
                    }
                    while (EntityNextChecker.MoveNext(objEntityBase));
                    // Same joining of the two builders as SaveEntity and UpdateEntity.
                    objCommand.CommandType = (CommandType)EncodedResourceLoader.GetInt(161136);
                    objCommand.CommandText = string.Concat(sbInsert.ToString(), EncodedResourceLoaderSecondary.GetString(2494), sbValues.ToString(), EncodedResourceLoaderSecondary.GetString(1254));
                    sbInsert = null;
                    sbValues = null;
                }
                catch (Exception e)
                {
                    boolIsError = EncodedResourceLoader.GetInt(161140) != 0;
                    ErrorLogger.Log(exceptionObject, Convert.ToString(ExceptionFormatter.Format(e)));
                    ActivityLogger.Log(exceptionObject, EncodedResourceLoaderSecondary.GetString(1009));
                }
            }
            else if (EntityOperationReader.GetOperation(objEntityBase) == 0 || EntityOperationReader.GetOperation(objEntityBase) == EncodedResourceLoader.GetInt(161144))
            {
                // This shape matches UpdateEntity's checker-gated shape, except that an operation
                // of literal 0 also leads here.
                sbInsert.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(557516), EntityTableNameReader.GetTableName(objEntityBase), EncodedResourceLoaderSecondary.GetString(557531)));
                bool boolEntityFlag = EntityFlagReader.GetFlag(objEntityBase);
                int intFieldCount = EncodedResourceLoader.GetInt(161148);
                try
                {
                    // Here the id is read inside the try, so a conversion failure sets the flag
                    // instead of throwing to the caller.
                    long lngId = EncodedResourceLoader.GetInt(161152);
                    lngId = Convert.ToInt64(EntityIdReader.GetId(objEntityBase, EncodedResourceLoaderSecondary.GetString(494500)));
                    do
                    {
                        // Only non-id properties are considered.
                        if (!string.Equals(Converter.Normalize(PropertyNameGetter.GetPropertyName(objEntityBase)), EncodedResourceLoaderSecondary.GetString(494500)))
                        {
                            if (intFieldCount == 0)
                            {
                                // A rejected property gets no entry and no parameter, and the
                                // counter stays at zero.
                                if (!EntityPropertyChecker.Check(objEntityBase, PropertyNameGetter.GetPropertyName(objEntityBase)))
                                {
                                    continue;
                                }
                                sbInsert.Append(string.Concat(PropertyNameGetter.GetPropertyName(objEntityBase), EncodedResourceLoaderSecondary.GetString(1547722), PropertyNameGetter.GetPropertyName(objEntityBase)));
                                intFieldCount += EncodedResourceLoader.GetInt(161156);
                            }
                            else
                            {
                                if (!EntityPropertyChecker.Check(objEntityBase, PropertyNameGetter.GetPropertyName(objEntityBase)))
                                {
                                    continue;
                                }
                                sbInsert.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(557423), PropertyNameGetter.GetPropertyName(objEntityBase), EncodedResourceLoaderSecondary.GetString(1547722), PropertyNameGetter.GetPropertyName(objEntityBase)));
                            }
                            if ((int)MySqlTypeMapper.GetDbType(objEntityBase, PropertyNameGetter.GetPropertyName(objEntityBase)) == EncodedResourceLoader.GetInt(161160))
                            {
                                // An empty text value is replaced by the same fragment that joins
                                // the builders in the zero-key shape.
                                if (EmptyChecker.IsEmpty(ParameterValueHelper.GetText(EntityValueReader.GetValue(objEntityBase))) || Converter.Normalize(Convert.ToString(EntityValueReader.GetValue(objEntityBase))).Length == 0)
                                {
                                    objParamValue = EncodedResourceLoaderSecondary.GetString(2494);
                                }
                                else
                                {
                                    objParamValue = Convert.ToString(EntityValueReader.GetValue(objEntityBase));
                                }
                            }
                            else
                            {
                                objParamValue = EntityValueReader.GetValue(objEntityBase);
                            }
                            // Each accepted property is bound under the prefix plus its name.
                            objCommand.Parameters.Add(CreateParameter(string.Concat(EncodedResourceLoaderSecondary.GetString(1547632), PropertyNameGetter.GetPropertyName(objEntityBase)), objParamValue, MySqlTypeMapper.GetDbType(objEntityBase, PropertyNameGetter.GetPropertyName(objEntityBase))));
                        }
                    }
                    while (EntityNextChecker.MoveNext(objEntityBase));
                    // Same tail as the other assignment shapes, with the id bound and also written
                    // as digits.
                    sbInsert.Append(EncodedResourceLoaderSecondary.GetString(1547664));
                    objCommand.Parameters.Add(CreateParameter(EncodedResourceLoaderSecondary.GetString(1547705), lngId, (MySqlDbType)EncodedResourceLoader.GetInt(161164)));
                    objCommand.CommandType = (CommandType)EncodedResourceLoader.GetInt(161168);
                    objCommand.CommandText = string.Concat(sbInsert.ToString(), EncodedResourceLoaderSecondary.GetString(557589), lngId.ToString(), EncodedResourceLoaderSecondary.GetString(557610));
                    sbInsert = null;
                }
                catch (Exception e)
                {
                    boolIsError = EncodedResourceLoader.GetInt(161172) != 0;
                    ErrorLogger.Log(exceptionObject, Convert.ToString(ExceptionFormatter.Format(e)));
                    ActivityLogger.Log(exceptionObject, EncodedResourceLoaderSecondary.GetString(1009));
                }
            }
            else if (EntityOperationReader.GetOperation(objEntityBase) == EncodedResourceLoader.GetInt(161176))
            {
                // The id is converted outside the try, so a value that cannot be parsed throws to
                // the caller.
                long lngId = EncodedResourceLoader.GetInt(161180);
                lngId = Convert.ToInt64(EntityIdReader.GetId(objEntityBase, EncodedResourceLoaderSecondary.GetString(494500)));
                // This shape has no loop: an opening fragment, the table name, a closing fragment
                // and then the id.
                sbInsert.Append(string.Concat(EncodedResourceLoaderSecondary.GetString(557629), EntityTableNameReader.GetTableName(objEntityBase)));
                try
                {
                    sbInsert.Append(EncodedResourceLoaderSecondary.GetString(1547664));
                    objCommand.Parameters.Add(CreateParameter(EncodedResourceLoaderSecondary.GetString(1547705), lngId, (MySqlDbType)EncodedResourceLoader.GetInt(161184)));
                    objCommand.CommandType = (CommandType)EncodedResourceLoader.GetInt(161188);
                    // With lngId 42, the text ends with a fragment, "42" and a final fragment,
                    // matching the bound parameter.
                    objCommand.CommandText = string.Concat(sbInsert.ToString(), EncodedResourceLoaderSecondary.GetString(557589), lngId.ToString(), EncodedResourceLoaderSecondary.GetString(557610));
                    sbInsert = null;
                }
                catch (Exception e)
                {
                    boolIsError = EncodedResourceLoader.GetInt(161192) != 0;
                    ErrorLogger.Log(exceptionObject, Convert.ToString(ExceptionFormatter.Format(e)));
                    ActivityLogger.Log(exceptionObject, EncodedResourceLoaderSecondary.GetString(1009));
                }
            }
            // Any operation value not matched above reaches this point with the command unchanged
            // and the initial flag.
            return boolIsError;
        }
    }
}
