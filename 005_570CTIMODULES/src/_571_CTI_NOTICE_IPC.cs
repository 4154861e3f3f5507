/*
 * Defines a MarshalByRefObject shared over .NET Remoting IPC channels to pass an integer command
 * and a string to subscribers. A sender calls DataTrance with one of the CMD_ codes and text; it
 * wraps them in ClassFileInfoEventArg and invokes the OnTrance handlers synchronously on the
 * sender's thread. The event accessors update the shared handler field without locks, and the null
 * lifetime lease keeps the object reachable.
 */
using System; 
using System.Collections.Generic; 

namespace _570_CTIMODULES
{
    public class _571_CTI_NOTICE_IPC : MarshalByRefObject
    { 
        public const string IPC_CHANNEL1 = "NJCCTICHANNEL1"; 

        public const string IPC_MESSAGE1 = "CTIMESSAGE1"; 

        public const string IPC_CONNECTION_STRINGS1 = "ipc://" + IPC_CHANNEL1 + "/" + IPC_MESSAGE1; 

        public const string IPC_CHANNEL2 = "NJCCTICHANNEL2"; 

        public const string IPC_MESSAGE2 = "CTIMESSAGE2"; 

        public const string IPC_CONNECTION_STRINGS2 = "ipc://" + IPC_CHANNEL2 + "/" + IPC_MESSAGE2; 

        /// <summary>
        /// Plain int codes carried in ClassFileInfoEventArg.Command; receivers must agree on these
        /// values.
        /// </summary>
        public const int CMD_NULL = 0; // 何もない 

        public const int CMD_QUIT = 1; // 終了 

        public const int CMD_TEST = 2; // テストモード 

        public const int CMD_START = 3; // スタートNO 

        public const int CMD_SET = 4; // セット 

        public const int CMD_CTI = 5;

        public const int CMD_DIAL = 6;

        public class ClassFileInfoEventArg : EventArgs
        {
            private int _command;
            public int Command { get { return _command; } set { _command = value; } }

            public string GetStr
            {
                get { return _str; }
                set { _str = value; }
            }
            private string _str = "";

            public ClassFileInfoEventArg(int c, string s)
            { 
                this._command = c; 
                this._str = s; 
            } 
        }

        public delegate void CallEventHandler(ClassFileInfoEventArg e);

        int counter;

        public int Counter
        {
            get { return counter; }
            set { counter = value; }
        }

        CallEventHandler h;
        /// <summary>
        /// Compare-and-swap loops: if another thread changes h between the read and the swap,
        /// CompareExchange returns a different delegate and the combine or remove is retried on the
        /// fresh value, so no subscription is lost.
        /// </summary>
        public event CallEventHandler OnTrance
        {
            add
            {
                CallEventHandler preHandler = h;
                CallEventHandler newHandler = (CallEventHandler)Delegate.Combine(preHandler, value);

                CallEventHandler tmpHandler = System.Threading.Interlocked.CompareExchange(ref h, newHandler, preHandler);

                while (tmpHandler != preHandler)
                {
                    preHandler = h;
                    newHandler = (CallEventHandler)Delegate.Combine(preHandler, value);
                    tmpHandler = System.Threading.Interlocked.CompareExchange(ref h, newHandler, preHandler);
                }
            }
            remove
            {
                CallEventHandler preHandler = h;
                CallEventHandler newHandler = (CallEventHandler)Delegate.Remove(preHandler, value);

                CallEventHandler tmpHandler = System.Threading.Interlocked.CompareExchange(ref h, newHandler, preHandler);

                while (tmpHandler != preHandler)
                {
                    preHandler = h;
                    newHandler = (CallEventHandler)Delegate.Remove(preHandler, value);
                    tmpHandler = System.Threading.Interlocked.CompareExchange(ref h, newHandler, preHandler);
                }
            }
        }

        #region IPC_EVENT

        /// <summary>
        /// Runs every subscribed handler in order on the calling thread; with no subscribers the
        /// call does nothing, and an exception from a handler propagates to the caller.
        /// </summary>
        public void DataTrance(int command, string str)
        {
            if (h != null)
            {
                h(new ClassFileInfoEventArg(command, str));
            }
        }

        /// <summary> 
        /// プロキシが無効になる具合 
        /// </summary> 
        public override object InitializeLifetimeService()
        {
            // A null lease means Remoting never expires this object, so proxies keep working
            // however long they sit idle.
            return null;
        }
    }
    #endregion
}
