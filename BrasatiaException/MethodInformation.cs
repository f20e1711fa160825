using GSTEntity.Interface;

namespace BrasatiaException
{
    /// <summary>Adds what a method has to tell its caller to the exception carrier it hands back.</summary>
    public static class MethodInformation
    {
        /// <summary>Marks the carrier as holding a message of the given kind for the user.</summary>
        public static void AddException(BrasatiaException exception, MessageTypes messageType)
        {
            exception.MessageType = messageType;
        }

        /// <summary>Adds a message for the user; the last one added is the carrier's Message.</summary>
        public static void AddMessage(BrasatiaException exception, string message)
        {
            exception.Message = message;
            exception.AddDetailException(message);
        }
    }
}
