/*
 * Exception that carries only a message and adds no fields to System.Exception.
 */
using System;

namespace JalvoRia.Html
{
    public class TableCreatorException : Exception
    {
        public TableCreatorException(string message)
            : base(message)
        {
        }
    }
}
