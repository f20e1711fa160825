using System;
using System.Runtime.Serialization;
using System.Windows.Forms;
using GSTEntity.Interface;

namespace BrasatiaException
{
    /// <summary>
    /// The same result and message carrier as WebtelException.WebtelException, under the name
    /// that the business layer and most data-layer methods use, with the static helpers the
    /// business layer calls to make one and to tell the user when the server can't be reached.
    /// </summary>
    [Serializable]
    public class BrasatiaException : global::WebtelException.WebtelException
    {
        /// <summary>The text GetExceptionType answers for a carrier that holds no error.</summary>
        public const string FetchSucceed = "FetchSucceed";

        private static readonly BrasatiaException instance = new BrasatiaException();

        public BrasatiaException()
        {
        }

        protected BrasatiaException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
            // A WebtelException read back as a BrasatiaException (GSTBLL's ExceptionCarrier) has no MessageType.
            foreach (SerializationEntry entry in info)
                if (entry.Name == "MessageType")
                    MessageType = (MessageTypes?)info.GetValue("MessageType", typeof(MessageTypes?));
        }

        public override void GetObjectData(SerializationInfo info, StreamingContext context)
        {
            base.GetObjectData(info, context);
            info.AddValue("MessageType", MessageType, typeof(MessageTypes?));
        }

        /// <summary>How the message is to be shown, once MethodInformation.AddException has set it.</summary>
        public MessageTypes? MessageType { get; set; }

        // New, empty carriers under the names the callers use.
        public static BrasatiaException Default { get { return new BrasatiaException(); } }
        public static BrasatiaException Create() { return new BrasatiaException(); }
        public static BrasatiaException CreateNewException() { return new BrasatiaException(); }
        public static BrasatiaException GetInitObject() { return new BrasatiaException(); }
        public static BrasatiaException Exception_Ret_Val() { return new BrasatiaException(); }

        /// <summary>The shared helper whose SetResultMessage writes a result message into a carrier.</summary>
        public static BrasatiaException getInstance() { return instance; }

        public void SetResultMessage(global::WebtelException.WebtelException exception, string text)
        {
            exception.Message = text;
            exception.LogInfo(text);
        }

        /// <summary>Copies a text into the carrier as an error, as the given carrier's error.</summary>
        public void MakeBrasatiaException(global::WebtelException.WebtelException source, string text)
        {
            LogError(text);
            if (source != null && !ReferenceEquals(source, this))
                source.LogError(text);
        }

        public static void LogException(global::WebtelException.WebtelException exception, string text)
        {
            exception.LogError(text);
        }

        public static void AddTraceException(global::WebtelException.WebtelException exception, string text)
        {
            exception.Info(text);
        }

        /// <summary>Sets the status message (the one GetLastException and getExceptionMessage answer).</summary>
        public static void AddMessageException(global::WebtelException.WebtelException exception, string text)
        {
            exception.LogInfo(text);
        }

        public static string GetLastException(global::WebtelException.WebtelException exception)
        {
            return exception.getExceptionMessage();
        }

        /// <summary>Marks the call as failed: ErrCode "1".</summary>
        public static void HandleFailureException(global::WebtelException.WebtelException exception)
        {
            exception.ErrCode = "1";
            exception.IsError = true;
        }

        /// <summary>Marks the call as done: ErrCode "0".</summary>
        public static void HandleSuccessException(global::WebtelException.WebtelException exception)
        {
            exception.ErrCode = "0";
        }

        /// <summary>"FetchSucceed" when the carrier holds no error, else "Error".</summary>
        public static string GetExceptionType(global::WebtelException.WebtelException exception)
        {
            return exception == null || !exception.IsError ? FetchSucceed : "Error";
        }

        /// <summary>The text to show the user for the carrier.</summary>
        public static string GetMessage(global::WebtelException.WebtelException exception)
        {
            if (exception == null)
                return "";
            if (!string.IsNullOrEmpty(exception.ErrorMessage))
                return exception.ErrorMessage;
            return exception.Message;
        }

        /// <summary>Tells the user that the server can't be reached and asks whether to try again.</summary>
        public static DialogResult SocketErrorMessage(object owner)
        {
            return MessageBox.Show(owner as IWin32Window, "The server can't be reached. Check that the server program is running, then retry.",
                Application.ProductName, MessageBoxButtons.RetryCancel, MessageBoxIcon.Error);
        }

        /// <summary>Tells the user that the connection to the server failed, and gives back a carrier holding that failure.</summary>
        public static BrasatiaException GetCommunicationFailure(object owner)
        {
            const string text = "The connection to the server failed.";
            MessageBox.Show(owner as IWin32Window, text, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error);
            BrasatiaException failure = new BrasatiaException();
            failure.LogError(text);
            failure.ErrorMessage = text;
            return failure;
        }

        /// <summary>Shows an exception the caller didn't expect and asks whether to try again.</summary>
        public static DialogResult UnhandledException(object owner, Exception ex, object requestId)
        {
            return MessageBox.Show(owner as IWin32Window, ex.Message + Environment.NewLine + "Request: " + Convert.ToString(requestId),
                Application.ProductName, MessageBoxButtons.RetryCancel, MessageBoxIcon.Error);
        }
    }
}
