/*
 * Sends one return period's data to a returns endpoint and reads sections of that return back,
 * with every call tied to the GSTIN and return period given to the base client. Each read puts its
 * parameters in a key/value map, turns that map into a query string on this instance and then
 * calls Get with only the caller's transaction ID. The reply is then sorted into one of four
 * outcomes: decrypted section data, a token reply, a service error copied from the payload, or no
 * payload at all. Save and SubmitRefundClaim send a request body through Put or Post instead and
 * have no token outcome. Every method also reports request and response sizes through two out
 * parameters, which start at looked-up defaults and are read back from the client once the call
 * returns. Whatever the outcome, every method sets both a status and an HTTP status on the result
 * it returns.
 */
using System.Collections.Generic;
using App.Resources;
using ELDABEX.API.GSTR6;

namespace ELDABEX.API
{
    /// <summary>
    /// Encrypt, Decrypt, Get, Put, Post, BuildResult, LastJson, action and ret_period are used here
    /// unqualified and are not declared in this class, so they come from ELDABEXReturnsClient. This
    /// class only shapes each request and sorts each reply into a result.
    /// </summary>
    public class GSTR6ApiClient : ELDABEXReturnsClient
    {
        /// <summary>
        /// Holds the provider given to the constructor, the same provider the base class receives.
        /// </summary>
        private ELDABEXAuthClient authProvider;

        /// <summary>
        /// The base class receives a looked-up endpoint identifier together with the GSTIN and
        /// return period. Every call on this instance therefore uses that GSTIN and ret_period, and
        /// no method here takes either value as an argument.
        /// </summary>
        public GSTR6ApiClient(ELDABEXAuthClient provider, string gstin, string ret_period)
            : base(provider, ApiEndpoints.Get(3615), gstin, ret_period)
        {
            authProvider = provider;
            // Writes to a static field, so every client that reads ELDABEXConstants.publicip sees the
            // address resolved by the most recently built client. The lookup runs during
            // construction, so building a client can block on the network.
            ELDABEXConstants.publicip = IpResolver.GetPublicIp(provider);

        }

        /// <summary>
        /// Encrypts a JSON document and sends it with Put. The reply is decoded into PutInfo only
        /// when the payload carries no error. Unlike the read methods, it builds no query string
        /// and never checks for a token status.
        /// </summary>
        public ELDABEXResult<PutInfo> Save(string jsn, string TxnID,out long ReqDataLength,out long ResDataLength)
        {
            // Sanitizing happens before Encrypt, so the text that is encrypted and sent is the
            // sanitized form, not the caller's original string.
            jsn = InputSanitizer.Sanitize(jsn);

            // Out parameters write straight into the caller's variables, so these looked-up
            // defaults stay there if anything below throws before the real sizes are read back.
            ReqDataLength = ConstantLookup.Get(1152);
            ResDataLength = ConstantLookup.Get(1156);

            // The error and no-payload branches fill in this factory-made result. The success
            // branch throws it away and returns the new object that BuildResult builds.
            ELDABEXResult<PutInfo> result = PutResultFactory.Create();

            // The same lookup value goes onto the client's action member and onto the request
            // wrapper below. Changing one without the other would leave the client and the body
            // naming different operations.
            action = ApiEndpoints.Get(2681);
            // The three Update calls run after Encrypt has produced info, so they set fields on
            // the wrapper and do not alter the encrypted text of jsn.
            UnsignedDataInfo info = Encrypt<string>(jsn);
            info.UpdateAction(ApiEndpoints.Get(2681));
            info.UpdateGstin(GstinProvider.GetGstin(this));
            info.UpdateRetPeriod(ret_period);

            // TxnID is passed through unchanged, and this Put is the only request this method
            // makes.
            ELDABEXResult<ResponseDataInfo> output = Put<UnsignedDataInfo, ResponseDataInfo>(info, TxnID);

            // Read back after Put returns, so on every path that reaches the return these
            // overwrite the defaults set at the top.
            ReqDataLength = RequestSizeReader.GetReqDataLength(this);
            ResDataLength = ResponseSizeReader.GetResDataLength(this);

            // A payload with no error is decrypted, a payload with an error is copied across as an
            // error, and a missing payload is reported through the outer result's error code and
            // message.
            if (PayloadGetter.GetPayload(output) != null)
            {
                if (ErrorReader.GetError(PayloadGetter.GetPayload(output)) == null)
                {
                    // Decrypt runs only after the payload is known to carry no error, so an error
                    // reply is never passed to it.
                    PutInfo data = Decrypt<PutInfo>(PayloadGetter.GetPayload(output));
                    // BuildResult returns a new object, so the setters that follow must stay after
                    // it. A value set on the factory result before this line would be lost with
                    // it.
                    result = BuildResult<PutInfo>(output, data);

                    // LastJson is a member of this client and is copied onto the new result here,
                    // after BuildResult, for the reason given above.
                    LastJsonSetter.SetLastJson(result, LastJson);
                    StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                    HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                }
                else
                {
                    // On a service error the factory result is kept and gets only the error,
                    // status and HTTP status. No data, LastJson, error code or message is set on
                    // it.
                    ErrorSetter.SetError(result, ErrorReader.GetError(PayloadGetter.GetPayload(output)));
                    StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                    HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                }

            }
            else
            {
                // With no payload there is nothing to read a status from, so status is a fixed
                // lookup value and the error code and message come from the outer output instead.
                HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                StatusSetter.SetStatus(result, ApiEndpoints.Get(751));
                ErrorCodeSetter.SetErrorCode(result, ErrorCodeReader.GetErrorCode(output));
                MessageSetter.SetMessage(result, MessageReader.GetMessage(output));

            }
            // On each of the three paths the result carries both a status and an HTTP status.
            return result;
        }

        /// <summary>
        /// Reads one section of the return with Get. The optional PartyTIN, from_time and
        /// action_required values become query keys only when StringChecker.IsEmpty returns false
        /// for them.
        /// </summary>
        public ELDABEXResult<GSTR6Total> GetB2B(string TxnID, out long ReqDataLength, out long ResDataLength, string PartyTIN, string from_time, string action_required = "")
        {
            ELDABEXResult<GSTR6Total> result;
            result = GSTR6ResultFactory.Create();
            // Each method looks up its own pair of default size keys. This method uses the pair
            // that directly follows Save's pair, and the values are replaced once Get returns.
            ReqDataLength = ConstantLookup.Get(1160);
            ResDataLength = ConstantLookup.Get(1164);

            // Every read puts the GSTIN, the return period and an action key into this map. The
            // value of the action key, looked up separately for each method, decides which section
            // the service returns.
            Dictionary<string, string> getdata = DictionaryFactory.Create();
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(2175), GstinProvider.GetGstin(this));
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(2440), ret_period);


            // Example: when PartyTIN is set and IsEmpty returns true for from_time and
            // action_required, the map ends with three fixed entries (GSTIN, period, action) plus
            // one PartyTIN entry, four in all.
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(1847), ApiEndpoints.Get(2696));
            // Each optional key is checked on its own, so any subset of the three filters can be
            // sent.
            if (!StringChecker.IsEmpty(action_required))
            { DictionaryWriter.Add(getdata, ApiEndpoints.Get(2703), action_required); }
            if (!StringChecker.IsEmpty(PartyTIN))
            { DictionaryWriter.Add(getdata, ApiEndpoints.Get(2577), PartyTIN); }
            if (!StringChecker.IsEmpty(from_time))
            { DictionaryWriter.Add(getdata, ApiEndpoints.Get(2734), from_time); }

            // Get is given only TxnID, so the map must be attached to this instance first. Moving
            // this line below Get would detach the call from the filters built above.
            QueryStringBuilder.Build(this, getdata);
            // Transport, encryption of the reply and size tracking all happen inside the base
            // class's Get.
            ELDABEXResult<ResponseDataInfo> output = Get<ResponseDataInfo>(TxnID);
            // Taken after Get so they describe this exchange, overwriting the defaults even on the
            // failure paths.
            ReqDataLength = RequestSizeReader.GetReqDataLength(this);
            ResDataLength = ResponseSizeReader.GetResDataLength(this);
            // The same three-way split as Save, with the data branch itself split on the reply
            // status.
            if (PayloadGetter.GetPayload(output) != null)
            {
                // The error field is checked before the status, so an error reply is never treated
                // as a token reply.
                if (ErrorReader.GetError(PayloadGetter.GetPayload(output)) == null)
                {
                    // A status equal to this lookup value means the payload holds a token, not
                    // section data, so it takes a separate branch.
                    if (StatusMatcher.Matches(StatusReader.GetStatus(PayloadGetter.GetPayload(output)), ApiEndpoints.Get(2753)))
                    {

                        // In this branch result stays the factory object. It receives status,
                        // token, LastJson and HTTP status, but no section data is set on it.
                        TokenResponse data1 = Decrypt<TokenResponse>(PayloadGetter.GetPayload(output));
                        StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                        // The decrypted TokenResponse is attached as a token, not as the result's
                        // data.
                        TokenSetter.SetToken(result, data1);
                        LastJsonSetter.SetLastJson(result, LastJson);
                        HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                    }
                    else
                    {
                        // Ordinary data reply, decrypted into the GSTR6Total type that every
                        // section read here uses except GetSummary.
                        GSTR6Total data1 = Decrypt<GSTR6Total>(PayloadGetter.GetPayload(output));

                        // The setters below act on the object BuildResult returns, which replaces
                        // the factory result.
                        result = BuildResult<GSTR6Total>(output, data1);
                        LastJsonSetter.SetLastJson(result, LastJson);
                        StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                        HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));

                    }

                }
                else
                {
                    // The payload's error replaces any data. LastJson is not copied on this path.
                    ErrorSetter.SetError(result, ErrorReader.GetError(PayloadGetter.GetPayload(output)));
                    StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                    HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                }

            }
            else
            {
                // No payload: the HTTP status is still recorded, and the status comes from the
                // same fixed lookup as in Save.
                HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                StatusSetter.SetStatus(result, ApiEndpoints.Get(751));
                ErrorCodeSetter.SetErrorCode(result, ErrorCodeReader.GetErrorCode(output));
                MessageSetter.SetMessage(result, MessageReader.GetMessage(output));
            }
            // Returns the new BuildResult object for a data reply and the factory object for the
            // token, error and no-payload outcomes.
            return result;
        }

        /// <summary>
        /// Same query shape and reply handling as GetB2B with the same three optional filters. Only
        /// the action value and the default size keys differ.
        /// </summary>
        public ELDABEXResult<GSTR6Total> GetCDN(string TxnID, out long ReqDataLength, out long ResDataLength, string PartyTIN, string from_time, string action_required = "")
        {
            ELDABEXResult<GSTR6Total> result;
            result = GSTR6ResultFactory.Create();
            ReqDataLength = ConstantLookup.Get(1168);
            ResDataLength = ConstantLookup.Get(1172);

            // The GSTIN and period come from the instance, so a different filer or period needs a
            // separate client.
            Dictionary<string, string> getdata = DictionaryFactory.Create();
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(2175), GstinProvider.GetGstin(this));
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(2440), ret_period);


            // This action value is what makes the service return this section rather than the one
            // GetB2B asks for.
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(1847), ApiEndpoints.Get(3019));
            if (!StringChecker.IsEmpty(action_required))
            { DictionaryWriter.Add(getdata, ApiEndpoints.Get(2703), action_required); }
            if (!StringChecker.IsEmpty(PartyTIN))
            { DictionaryWriter.Add(getdata, ApiEndpoints.Get(2577), PartyTIN); }
            if (!StringChecker.IsEmpty(from_time))
            { DictionaryWriter.Add(getdata, ApiEndpoints.Get(2734), from_time); }

            QueryStringBuilder.Build(this, getdata);
            // The query built on the line above is what this Get sends.
            ELDABEXResult<ResponseDataInfo> output = Get<ResponseDataInfo>(TxnID);
            ReqDataLength = RequestSizeReader.GetReqDataLength(this);
            ResDataLength = ResponseSizeReader.GetResDataLength(this);
            if (PayloadGetter.GetPayload(output) != null)
            {
                if (ErrorReader.GetError(PayloadGetter.GetPayload(output)) == null)
                {
                    // A token reply is detected the same way as in GetB2B, by matching the status
                    // against the same lookup value.
                    if (StatusMatcher.Matches(StatusReader.GetStatus(PayloadGetter.GetPayload(output)), ApiEndpoints.Get(2753)))
                    {

                        TokenResponse data1 = Decrypt<TokenResponse>(PayloadGetter.GetPayload(output));
                        StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                        TokenSetter.SetToken(result, data1);
                        LastJsonSetter.SetLastJson(result, LastJson);
                        HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                    }
                    else
                    {
                        GSTR6Total data1 = Decrypt<GSTR6Total>(PayloadGetter.GetPayload(output));

                        // Replaces the factory result, so LastJson and status are set only after
                        // this line.
                        result = BuildResult<GSTR6Total>(output, data1);

                        LastJsonSetter.SetLastJson(result, LastJson);
                        StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                        HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));


                    }

                }
                else
                {
                    // Error reply: the factory result is returned with the payload's error, status
                    // and HTTP status.
                    ErrorSetter.SetError(result, ErrorReader.GetError(PayloadGetter.GetPayload(output)));
                    StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                    HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                }

            }
            else
            {

                // No payload: the error code and message are read from output itself.
                HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                StatusSetter.SetStatus(result, ApiEndpoints.Get(751));
                ErrorCodeSetter.SetErrorCode(result, ErrorCodeReader.GetErrorCode(output));
                MessageSetter.SetMessage(result, MessageReader.GetMessage(output));
            }

            return result;
        }

        /// <summary>
        /// Takes no filters. The query holds only GSTIN, return period and action, so its content
        /// depends only on the instance and this method's action lookup.
        /// </summary>
        public ELDABEXResult<GSTR6Total> GetISD(string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            ELDABEXResult<GSTR6Total> result;
            result = GSTR6ResultFactory.Create();
            ReqDataLength = ConstantLookup.Get(1176);
            ResDataLength = ConstantLookup.Get(1180);

            Dictionary<string, string> getdata = DictionaryFactory.Create();
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(2175), GstinProvider.GetGstin(this));
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(2440), ret_period);

            // Apart from the default size keys, this action value is the only thing separating
            // this request from the other filter-free reads.
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(1847), ApiEndpoints.Get(3272));


            QueryStringBuilder.Build(this, getdata);
            ELDABEXResult<ResponseDataInfo> output = Get<ResponseDataInfo>(TxnID);
            ReqDataLength = RequestSizeReader.GetReqDataLength(this);
            ResDataLength = ResponseSizeReader.GetResDataLength(this);
            if (PayloadGetter.GetPayload(output) != null)
            {
                if (ErrorReader.GetError(PayloadGetter.GetPayload(output)) == null)
                {
                    // Even without filters, the reply can still be a token reply and is checked
                    // for one.
                    if (StatusMatcher.Matches(StatusReader.GetStatus(PayloadGetter.GetPayload(output)), ApiEndpoints.Get(2753)))
                    {

                        TokenResponse data1 = Decrypt<TokenResponse>(PayloadGetter.GetPayload(output));
                        StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                        TokenSetter.SetToken(result, data1);
                        LastJsonSetter.SetLastJson(result, LastJson);
                        HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                    }
                    else
                    {
                        GSTR6Total data1 = Decrypt<GSTR6Total>(PayloadGetter.GetPayload(output));

                        // A data reply is built into a new result through BuildResult, as in the
                        // filtered reads.
                        result = BuildResult<GSTR6Total>(output, data1);

                        LastJsonSetter.SetLastJson(result, LastJson);
                        StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                        HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));


                    }

                }
                else
                {
                    // Error branch: no decryption is tried.
                    ErrorSetter.SetError(result, ErrorReader.GetError(PayloadGetter.GetPayload(output)));
                    StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                    HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                }

            }
            else
            {

                // Transport outcome: the fixed status lookup marks the result as failed without a
                // payload.
                HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                StatusSetter.SetStatus(result, ApiEndpoints.Get(751));
                ErrorCodeSetter.SetErrorCode(result, ErrorCodeReader.GetErrorCode(output));
                MessageSetter.SetMessage(result, MessageReader.GetMessage(output));
            }

            return result;
        }

        /// <summary>
        /// Requests the summary action. On a data reply it decrypts a GSTR6_SUMMARY and turns it
        /// into a List of GSTR6_SectionSummary before building the result.
        /// </summary>
        public ELDABEXResult<List<GSTR6_SectionSummary>> GetSummary(string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            ELDABEXResult<List<GSTR6_SectionSummary>> result;
            // The result type here is a list, so it uses its own factory.
            result = SummaryResultFactory.Create();
            ReqDataLength = ConstantLookup.Get(1184);
            ResDataLength = ConstantLookup.Get(1188);


            Dictionary<string, string> getdata = DictionaryFactory.Create();
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(2175), GstinProvider.GetGstin(this));
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(2440), ret_period);

            // Only the action differs from GetISD's query. The decoding step below is what sets
            // this method apart.
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(1847), ApiEndpoints.Get(2906));

            QueryStringBuilder.Build(this, getdata);
            ELDABEXResult<ResponseDataInfo> output = Get<ResponseDataInfo>(TxnID);
            ReqDataLength = RequestSizeReader.GetReqDataLength(this);
            ResDataLength = ResponseSizeReader.GetResDataLength(this);
            if (PayloadGetter.GetPayload(output) != null)
            {
                if (ErrorReader.GetError(PayloadGetter.GetPayload(output)) == null)
                {
                    // A token reply still leaves result as the list-typed factory object with no
                    // list assigned.
                    if (StatusMatcher.Matches(StatusReader.GetStatus(PayloadGetter.GetPayload(output)), ApiEndpoints.Get(2753)))
                    {

                        TokenResponse data1 = Decrypt<TokenResponse>(PayloadGetter.GetPayload(output));
                        StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                        TokenSetter.SetToken(result, data1);
                        LastJsonSetter.SetLastJson(result, LastJson);
                        HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                    }
                    else
                    {
                        // Decrypted into the summary type here, not GSTR6Total, because the data
                        // must go through the converter first.
                        GSTR6_SUMMARY data1 = Decrypt<GSTR6_SUMMARY>(PayloadGetter.GetPayload(output));
                        // The conversion runs before BuildResult, so the result's data is the
                        // converted list, not the decrypted summary object.
                        result = BuildResult<List<GSTR6_SectionSummary>>(output, SummaryConverter.ToSectionList(data1));
                        LastJsonSetter.SetLastJson(result, LastJson);
                        StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                        HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));

                    }

                }
                else
                {
                    // The error outcome uses the same setters as in the other reads.
                    ErrorSetter.SetError(result, ErrorReader.GetError(PayloadGetter.GetPayload(output)));
                    StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                    HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                }

            }
            else
            {

                // No payload: same fixed status and outer error fields as elsewhere.
                HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                StatusSetter.SetStatus(result, ApiEndpoints.Get(751));
                ErrorCodeSetter.SetErrorCode(result, ErrorCodeReader.GetErrorCode(output));
                MessageSetter.SetMessage(result, MessageReader.GetMessage(output));
            }

            return result;
        }

        /// <summary>
        /// A filter-free read with its own action value. The reply handling matches GetISD line for
        /// line.
        /// </summary>
        public ELDABEXResult<GSTR6Total> GetLatefee(string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            ELDABEXResult<GSTR6Total> result;
            result = GSTR6ResultFactory.Create();
            ReqDataLength = ConstantLookup.Get(1192);
            ResDataLength = ConstantLookup.Get(1196);

            Dictionary<string, string> getdata = DictionaryFactory.Create();
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(2175), GstinProvider.GetGstin(this));
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(2440), ret_period);
            // Period and GSTIN come first and the action last, the same key order as the other
            // reads.
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(1847), ApiEndpoints.Get(3538));


            QueryStringBuilder.Build(this, getdata);
            ELDABEXResult<ResponseDataInfo> output = Get<ResponseDataInfo>(TxnID);
            ReqDataLength = RequestSizeReader.GetReqDataLength(this);
            ResDataLength = ResponseSizeReader.GetResDataLength(this);
            if (PayloadGetter.GetPayload(output) != null)
            {
                if (ErrorReader.GetError(PayloadGetter.GetPayload(output)) == null)
                {
                    // Token check before data decoding, as in every read.
                    if (StatusMatcher.Matches(StatusReader.GetStatus(PayloadGetter.GetPayload(output)), ApiEndpoints.Get(2753)))
                    {

                        TokenResponse data1 = Decrypt<TokenResponse>(PayloadGetter.GetPayload(output));
                        StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                        TokenSetter.SetToken(result, data1);
                        LastJsonSetter.SetLastJson(result, LastJson);
                        HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                    }
                    else
                    {
                        GSTR6Total data1 = Decrypt<GSTR6Total>(PayloadGetter.GetPayload(output));

                        // New result from BuildResult, then LastJson, status and HTTP status set
                        // on it.
                        result = BuildResult<GSTR6Total>(output, data1);

                        LastJsonSetter.SetLastJson(result, LastJson);
                        StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                        HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));


                    }

                }
                else
                {
                    // Payload error copied onto the factory result.
                    ErrorSetter.SetError(result, ErrorReader.GetError(PayloadGetter.GetPayload(output)));
                    StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                    HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                }

            }
            else
            {

                // Outer error code and message are used because no payload exists.
                HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                StatusSetter.SetStatus(result, ApiEndpoints.Get(751));
                ErrorCodeSetter.SetErrorCode(result, ErrorCodeReader.GetErrorCode(output));
                MessageSetter.SetMessage(result, MessageReader.GetMessage(output));

            }


            return result;
        }

        /// <summary>
        /// Another filter-free read that differs from GetLatefee only in its action value and
        /// default size keys.
        /// </summary>
        public ELDABEXResult<GSTR6Total> GetITC(string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            ELDABEXResult<GSTR6Total> result;
            result = GSTR6ResultFactory.Create();
            ReqDataLength = ConstantLookup.Get(1200);
            ResDataLength = ConstantLookup.Get(1204);

            Dictionary<string, string> getdata = DictionaryFactory.Create();
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(2175), GstinProvider.GetGstin(this));
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(2440), ret_period);
            // Only this lookup value changes the section returned.
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(1847), ApiEndpoints.Get(3553));


            QueryStringBuilder.Build(this, getdata);
            ELDABEXResult<ResponseDataInfo> output = Get<ResponseDataInfo>(TxnID);
            ReqDataLength = RequestSizeReader.GetReqDataLength(this);
            ResDataLength = ResponseSizeReader.GetResDataLength(this);
            if (PayloadGetter.GetPayload(output) != null)
            {
                if (ErrorReader.GetError(PayloadGetter.GetPayload(output)) == null)
                {
                    // A token reply produces a result with a token and no data.
                    if (StatusMatcher.Matches(StatusReader.GetStatus(PayloadGetter.GetPayload(output)), ApiEndpoints.Get(2753)))
                    {

                        TokenResponse data1 = Decrypt<TokenResponse>(PayloadGetter.GetPayload(output));
                        StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                        TokenSetter.SetToken(result, data1);
                        LastJsonSetter.SetLastJson(result, LastJson);
                        HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                    }
                    else
                    {
                        GSTR6Total data1 = Decrypt<GSTR6Total>(PayloadGetter.GetPayload(output));

                        // A data reply produces a result built from the decrypted GSTR6Total.
                        result = BuildResult<GSTR6Total>(output, data1);

                        LastJsonSetter.SetLastJson(result, LastJson);
                        StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                        HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));


                    }

                }
                else
                {
                    // Service error: the error, status and HTTP status come from the reply.
                    ErrorSetter.SetError(result, ErrorReader.GetError(PayloadGetter.GetPayload(output)));
                    StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                    HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                }

            }
            else
            {

                // Missing payload: status is set from the fixed lookup value.
                HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                StatusSetter.SetStatus(result, ApiEndpoints.Get(751));
                ErrorCodeSetter.SetErrorCode(result, ErrorCodeReader.GetErrorCode(output));
                MessageSetter.SetMessage(result, MessageReader.GetMessage(output));
            }

            return result;
        }

        /// <summary>
        /// A filter-free read for its own action value, handled exactly like GetITC.
        /// </summary>
        public ELDABEXResult<GSTR6Total> GetMISMATCH(string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            ELDABEXResult<GSTR6Total> result;
            result = GSTR6ResultFactory.Create();
            ReqDataLength = ConstantLookup.Get(1208);
            ResDataLength = ConstantLookup.Get(1212);


            Dictionary<string, string> getdata = DictionaryFactory.Create();
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(2175), GstinProvider.GetGstin(this));
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(2440), ret_period);
            // Third fixed entry: the action that selects this section.
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(1847), ApiEndpoints.Get(3560));


            QueryStringBuilder.Build(this, getdata);
            ELDABEXResult<ResponseDataInfo> output = Get<ResponseDataInfo>(TxnID);
            ReqDataLength = RequestSizeReader.GetReqDataLength(this);
            ResDataLength = ResponseSizeReader.GetResDataLength(this);

            if (PayloadGetter.GetPayload(output) != null)
            {
                if (ErrorReader.GetError(PayloadGetter.GetPayload(output)) == null)
                {
                    // Status match first, then decryption into the type that fits the branch.
                    if (StatusMatcher.Matches(StatusReader.GetStatus(PayloadGetter.GetPayload(output)), ApiEndpoints.Get(2753)))
                    {

                        TokenResponse data1 = Decrypt<TokenResponse>(PayloadGetter.GetPayload(output));
                        StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                        TokenSetter.SetToken(result, data1);
                        LastJsonSetter.SetLastJson(result, LastJson);
                        HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                    }
                    else
                    {
                        GSTR6Total data1 = Decrypt<GSTR6Total>(PayloadGetter.GetPayload(output));

                        // The setters after this line depend on BuildResult having run first.
                        result = BuildResult<GSTR6Total>(output, data1);

                        LastJsonSetter.SetLastJson(result, LastJson);
                        StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                        HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));


                    }

                }
                else
                {
                    // The error outcome keeps the factory result.
                    ErrorSetter.SetError(result, ErrorReader.GetError(PayloadGetter.GetPayload(output)));
                    StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                    HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                }

            }
            else
            {

                // No payload: the fields from the outer output fill the result.
                HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                StatusSetter.SetStatus(result, ApiEndpoints.Get(751));
                ErrorCodeSetter.SetErrorCode(result, ErrorCodeReader.GetErrorCode(output));
                MessageSetter.SetMessage(result, MessageReader.GetMessage(output));
            }

            return result;
        }


        /// <summary>
        /// A filter-free read for a further action value. It differs from GetSubmit-style calls by
        /// using Get with no request body.
        /// </summary>
        public ELDABEXResult<GSTR6Total> GetRefClaim(string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            ELDABEXResult<GSTR6Total> result;
            result = GSTR6ResultFactory.Create();
            ReqDataLength = ConstantLookup.Get(1216);
            ResDataLength = ConstantLookup.Get(1220);


            Dictionary<string, string> getdata = DictionaryFactory.Create();
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(2175), GstinProvider.GetGstin(this));
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(2440), ret_period);
            // The action lookup for this read is separate from the one SubmitRefundClaim uses for
            // its post.
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(1847), ApiEndpoints.Get(3577));


            QueryStringBuilder.Build(this, getdata);
            ELDABEXResult<ResponseDataInfo> output = Get<ResponseDataInfo>(TxnID);
            ReqDataLength = RequestSizeReader.GetReqDataLength(this);
            ResDataLength = ResponseSizeReader.GetResDataLength(this);

            if (PayloadGetter.GetPayload(output) != null)
            {
                if (ErrorReader.GetError(PayloadGetter.GetPayload(output)) == null)
                {
                    // A token reply short-circuits data decoding.
                    if (StatusMatcher.Matches(StatusReader.GetStatus(PayloadGetter.GetPayload(output)), ApiEndpoints.Get(2753)))
                    {

                        TokenResponse data1 = Decrypt<TokenResponse>(PayloadGetter.GetPayload(output));
                        StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                        TokenSetter.SetToken(result, data1);
                        LastJsonSetter.SetLastJson(result, LastJson);
                        HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                    }
                    else
                    {
                        GSTR6Total data1 = Decrypt<GSTR6Total>(PayloadGetter.GetPayload(output));

                        // BuildResult replaces the factory result before the three setters run.
                        result = BuildResult<GSTR6Total>(output, data1);
                        LastJsonSetter.SetLastJson(result, LastJson);
                        StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                        HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));


                    }

                }
                else
                {
                    // Error reply fields are copied without decrypting.
                    ErrorSetter.SetError(result, ErrorReader.GetError(PayloadGetter.GetPayload(output)));
                    StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                    HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                }

            }
            else
            {

                // No payload: status comes from the fixed lookup and the error details from
                // output.
                HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                StatusSetter.SetStatus(result, ApiEndpoints.Get(751));
                ErrorCodeSetter.SetErrorCode(result, ErrorCodeReader.GetErrorCode(output));
                MessageSetter.SetMessage(result, MessageReader.GetMessage(output));
            }

            return result;
        }

        /// <summary>
        /// Posts a request carrying the submit action, GSTIN and period, and puts the same three
        /// values in the query string too. The reply is decoded into PostInfo, with no token
        /// branch.
        /// </summary>
        public ELDABEXResult<PostInfo> SubmitRefundClaim(string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            // Default sizes, replaced after Post returns.
            ReqDataLength = ConstantLookup.Get(1224);
            ResDataLength = ConstantLookup.Get(1228);

            ELDABEXResult<PostInfo> result = RefundResultFactory.Create();
            Dictionary<string, string> getdata = DictionaryFactory.Create();
            // Holds the same three values as the request body built below, so the query and the
            // body name the same operation, GSTIN and period.
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(2175), GstinProvider.GetGstin(this));
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(1847), ApiEndpoints.Get(3590));
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(2440), ret_period);

            QueryStringBuilder.Build(this, getdata);
            // Unlike Save, this body comes from a factory and never goes through Encrypt. Only the
            // action, GSTIN and period are set on it.
            GenerateRequestInfo info = RefundRequestFactory.Create();
            RefundActionSetter.SetAction(info, ApiEndpoints.Get(3590));
            RefundIdentitySetter.SetGstin(info, GstinProvider.GetGstin(this));
            RefundPeriodSetter.SetRetPeriod(info, ret_period);

            // Post sends the body built above, using the query string attached to this instance
            // just before.
            ELDABEXResult<ResponseDataInfo> output = Post<GenerateRequestInfo, ResponseDataInfo>(info, TxnID);

            // Read back after Post, whichever branch follows.
            ReqDataLength = RequestSizeReader.GetReqDataLength(this);
            ResDataLength = ResponseSizeReader.GetResDataLength(this);

            // Same three-way outcome as Save: data, service error, or no payload.
            if (PayloadGetter.GetPayload(output) != null)
            {
                if (ErrorReader.GetError(PayloadGetter.GetPayload(output)) == null)
                {
                    // PostInfo is decrypted only when the payload carries no error, then wrapped
                    // by BuildResult.
                    PostInfo data1 = Decrypt<PostInfo>(PayloadGetter.GetPayload(output));
                    result = BuildResult<PostInfo>(output, data1);
                    StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                    LastJsonSetter.SetLastJson(result, LastJson);
                    HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                }
                else
                {
                    // Error reply: status, error and HTTP status go onto the factory result.
                    StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                    ErrorSetter.SetError(result, ErrorReader.GetError(PayloadGetter.GetPayload(output)));
                    HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));

                }

            }
            else
            {
                // Transport failure, with the same fields as the GET methods.
                HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                StatusSetter.SetStatus(result, ApiEndpoints.Get(751));
                ErrorCodeSetter.SetErrorCode(result, ErrorCodeReader.GetErrorCode(output));
                MessageSetter.SetMessage(result, MessageReader.GetMessage(output));
            }


            return result;
        }

        /// <summary>
        /// Like GetB2B, but has no from_time parameter. Only action_required and PartyTIN can be
        /// added to the query.
        /// </summary>
        public ELDABEXResult<GSTR6Total> GetB2BA(string TxnID, out long ReqDataLength, out long ResDataLength, string PartyTIN,
          string action_required = "")
        {
            ELDABEXResult<GSTR6Total> result;
            result = GSTR6ResultFactory.Create();
            ReqDataLength = ConstantLookup.Get(1232);
            ResDataLength = ConstantLookup.Get(1236);

            Dictionary<string, string> getdata = DictionaryFactory.Create();
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(2175), GstinProvider.GetGstin(this));
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(2440), ret_period);


            // This action value is what separates this request from GetB2B's once the optional
            // keys match.
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(1847), ApiEndpoints.Get(2756));
            if (!StringChecker.IsEmpty(action_required))
            { DictionaryWriter.Add(getdata, ApiEndpoints.Get(2703), action_required); }
            // With both optional values empty, the query has just the three fixed entries.
            if (!StringChecker.IsEmpty(PartyTIN))
            { DictionaryWriter.Add(getdata, ApiEndpoints.Get(2577), PartyTIN); }



            QueryStringBuilder.Build(this, getdata);
            ELDABEXResult<ResponseDataInfo> output = Get<ResponseDataInfo>(TxnID);
            ReqDataLength = RequestSizeReader.GetReqDataLength(this);
            ResDataLength = ResponseSizeReader.GetResDataLength(this);
            if (PayloadGetter.GetPayload(output) != null)
            {
                if (ErrorReader.GetError(PayloadGetter.GetPayload(output)) == null)
                {
                    // Token replies are detected and stored as in every other read.
                    if (StatusMatcher.Matches(StatusReader.GetStatus(PayloadGetter.GetPayload(output)), ApiEndpoints.Get(2753)))
                    {

                        TokenResponse data1 = Decrypt<TokenResponse>(PayloadGetter.GetPayload(output));
                        StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                        TokenSetter.SetToken(result, data1);
                        LastJsonSetter.SetLastJson(result, LastJson);
                        HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                    }
                    else
                    {
                        GSTR6Total data1 = Decrypt<GSTR6Total>(PayloadGetter.GetPayload(output));

                        // The setters that follow act on this new object.
                        result = BuildResult<GSTR6Total>(output, data1);

                        LastJsonSetter.SetLastJson(result, LastJson);
                        StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                        HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));


                    }

                }
                else
                {
                    // Service error: no data and no LastJson.
                    ErrorSetter.SetError(result, ErrorReader.GetError(PayloadGetter.GetPayload(output)));
                    StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                    HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                }

            }
            else
            {

                // No payload: status comes from the fixed lookup, and the error code and message
                // from output.
                HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                StatusSetter.SetStatus(result, ApiEndpoints.Get(751));
                ErrorCodeSetter.SetErrorCode(result, ErrorCodeReader.GetErrorCode(output));
                MessageSetter.SetMessage(result, MessageReader.GetMessage(output));
            }
            return result;
        }

        /// <summary>
        /// Like GetCDN without from_time. Only action_required and PartyTIN are optional query
        /// keys.
        /// </summary>
        public ELDABEXResult<GSTR6Total> GetCDNA(string TxnID, out long ReqDataLength, out long ResDataLength, string PartyTIN, string action_required = "")
        {
            ELDABEXResult<GSTR6Total> result;
            result = GSTR6ResultFactory.Create();
            ReqDataLength = ConstantLookup.Get(1240);
            ResDataLength = ConstantLookup.Get(1244);

            Dictionary<string, string> getdata = DictionaryFactory.Create();
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(2175), GstinProvider.GetGstin(this));
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(2440), ret_period);
            // The action lookup for this read is separate from GetCDN's.
            DictionaryWriter.Add(getdata, ApiEndpoints.Get(1847), ApiEndpoints.Get(3026));
            if (!StringChecker.IsEmpty(action_required))
            { DictionaryWriter.Add(getdata, ApiEndpoints.Get(2703), action_required); }
            // PartyTIN is added last, after action_required, each only when IsEmpty returns false
            // for it.
            if (!StringChecker.IsEmpty(PartyTIN))
            { DictionaryWriter.Add(getdata, ApiEndpoints.Get(2577), PartyTIN); }

            QueryStringBuilder.Build(this, getdata);
            ELDABEXResult<ResponseDataInfo> output = Get<ResponseDataInfo>(TxnID);
            ReqDataLength = RequestSizeReader.GetReqDataLength(this);
            ResDataLength = ResponseSizeReader.GetResDataLength(this);
            if (PayloadGetter.GetPayload(output) != null)
            {
                if (ErrorReader.GetError(PayloadGetter.GetPayload(output)) == null)
                {
                    // A matching status leads to the token branch, and the factory result is kept.
                    if (StatusMatcher.Matches(StatusReader.GetStatus(PayloadGetter.GetPayload(output)), ApiEndpoints.Get(2753)))
                    {

                        TokenResponse data1 = Decrypt<TokenResponse>(PayloadGetter.GetPayload(output));
                        StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                        TokenSetter.SetToken(result, data1);

                        LastJsonSetter.SetLastJson(result, LastJson);
                        HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                    }
                    else
                    {
                        GSTR6Total data1 = Decrypt<GSTR6Total>(PayloadGetter.GetPayload(output));
                        // A data reply is wrapped through BuildResult before the LastJson and
                        // status setters run.
                        result = BuildResult<GSTR6Total>(output, data1);

                        LastJsonSetter.SetLastJson(result, LastJson);
                        StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                        HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));


                    }

                }
                else
                {
                    // Error reply: the payload's error, status and HTTP status are copied onto the
                    // factory result.
                    ErrorSetter.SetError(result, ErrorReader.GetError(PayloadGetter.GetPayload(output)));
                    StatusSetter.SetStatus(result, StatusReader.GetStatus(PayloadGetter.GetPayload(output)));
                    HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                }

            }
            else
            {

                // No payload: the HTTP status, the fixed status, and the error code and message
                // from output are set.
                HttpStatusSetter.SetHttpStatus(result, HttpStatusReader.GetHttpStatus(output));
                StatusSetter.SetStatus(result, ApiEndpoints.Get(751));
                ErrorCodeSetter.SetErrorCode(result, ErrorCodeReader.GetErrorCode(output));
                MessageSetter.SetMessage(result, MessageReader.GetMessage(output));
            }

            return result;
        }
    }
    }
