using System;
using System.Collections.Generic;

namespace WebServices
{
    class clsLog
    {
        public delegate void LogEvent(string type, string newMessage);
        private List<string> log;
        public LogEvent NewMessage;
        static volatile object logLock = new object();

        public clsLog()
        {
            log = new List<string>();
        }

        /// <summary>
        /// Mets en file une trace avec le tag ERROR
        /// </summary>
        /// <param name="message">le texte de l'erreur</param>
        public void Error(string message)
        {
            push("Error", message);
        }
        /// <summary>
        /// Mets en file une trace avec le tag INFO
        /// </summary>
        /// <param name="message">le texte de l'info</param>
        public void Info(string message)
        {
            push("Info", message);
        }
        /// <summary>
        /// Mets en file une trace avec le tag DEBUG
        /// </summary>
        /// <param name="message">le texte de l'erreur</param>
        public void Debug(string message)
        {
            push("Debug", message);
        }

        private void push(string type, string message)
        {
            string entry = DateTime.Now.ToString("yyyy MM dd HH:mm:ss.fff") + " [" + type + "] " + message;
            lock (logLock)
            {
                if (NewMessage == null)
                {
                    log.Add(entry);
                }
                else
                {
                    NewMessage(type, message);
                }
            }
        }

        /// <summary>
        /// Retire une occurrence du log queue et renvoi le contenu de l'élément
        /// S'il n'y a pas d'élément on renvoi une chaîne vide (pas null)
        /// </summary>
        /// <returns></returns>
        public string Pop()
        {
            string value = "";
            if (log.Count > 0)
            {
                lock (logLock)
                {
                    value = log[0];
                    log.RemoveAt(0);
                }
                return value;
            }
            return value;
        }
    }
}
